Partial Class frmPlanSet
    Inherits System.Windows.Forms.Form

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPlanSet))
        Me.panPlanDown = New System.Windows.Forms.Panel()
        Me.lblSelectPlan = New System.Windows.Forms.Label()
        Me.lblStatic = New System.Windows.Forms.Label()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.lblWeb_3 = New System.Windows.Forms.LinkLabel()
        Me.lblDuct_4 = New System.Windows.Forms.Label()
        Me.tblLayPlan = New System.Windows.Forms.TableLayoutPanel()
        Me.panImage_Out = New System.Windows.Forms.Panel()
        Me.panImage_In = New System.Windows.Forms.Panel()
        Me.leadPlan = New AxTalsaZa.AxLEAD()
        Me.panKiki_Out = New System.Windows.Forms.Panel()
        Me.panKiki_In = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.fra_Iro = New System.Windows.Forms.GroupBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lstIro = New System.Windows.Forms.ListBox()
        Me.cboIro = New System.Windows.Forms.ComboBox()
        Me.fra_VB = New System.Windows.Forms.GroupBox()
        Me.optVB_2 = New System.Windows.Forms.RadioButton()
        Me.optVB_1 = New System.Windows.Forms.RadioButton()
        Me.optVB_0 = New System.Windows.Forms.RadioButton()
        Me.fra_In = New System.Windows.Forms.GroupBox()
        Me.gpIn_HiLo = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.optAirInHiLo_1 = New System.Windows.Forms.RadioButton()
        Me.optAirInHiLo_0 = New System.Windows.Forms.RadioButton()
        Me.optAirInType_2 = New System.Windows.Forms.RadioButton()
        Me.optAirInType_1 = New System.Windows.Forms.RadioButton()
        Me.optAirInType_0 = New System.Windows.Forms.RadioButton()
        Me.fra_Qhi = New System.Windows.Forms.GroupBox()
        Me.optQhiType_4 = New System.Windows.Forms.RadioButton()
        Me.optQhiType_2 = New System.Windows.Forms.RadioButton()
        Me.optQhiType_3 = New System.Windows.Forms.RadioButton()
        Me.lblMsgHoodQhi = New System.Windows.Forms.Label()
        Me.gpQhi_Shape = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.optQhiShape_1 = New System.Windows.Forms.RadioButton()
        Me.optQhiShape_0 = New System.Windows.Forms.RadioButton()
        Me.gpQhi_Zai = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.optQhiZai_1 = New System.Windows.Forms.RadioButton()
        Me.optQhiZai_0 = New System.Windows.Forms.RadioButton()
        Me.gpQhi_FD = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.optQhiFD_1 = New System.Windows.Forms.RadioButton()
        Me.optQhiFD_0 = New System.Windows.Forms.RadioButton()
        Me.gpQhi_HiLo = New System.Windows.Forms.GroupBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.optQhiHiLo_1 = New System.Windows.Forms.RadioButton()
        Me.optQhiHiLo_0 = New System.Windows.Forms.RadioButton()
        Me.optQhiType_0 = New System.Windows.Forms.RadioButton()
        Me.optQhiType_1 = New System.Windows.Forms.RadioButton()
        Me.fra_HiLo = New System.Windows.Forms.GroupBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.optHiLo_0 = New System.Windows.Forms.RadioButton()
        Me.optHiLo_1 = New System.Windows.Forms.RadioButton()
        Me.fra_Hood = New System.Windows.Forms.GroupBox()
        Me.gp_Ami = New System.Windows.Forms.GroupBox()
        Me.fra_Ami = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.optAmi_1 = New System.Windows.Forms.RadioButton()
        Me.optAmi_0 = New System.Windows.Forms.RadioButton()
        Me.fra_Garari = New System.Windows.Forms.Panel()
        Me.lblStatic2_22 = New System.Windows.Forms.Label()
        Me.optGarari_1 = New System.Windows.Forms.RadioButton()
        Me.optGarari_0 = New System.Windows.Forms.RadioButton()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblMsgHood = New System.Windows.Forms.Label()
        Me.gp_Use = New System.Windows.Forms.GroupBox()
        Me.optUse_7 = New System.Windows.Forms.RadioButton()
        Me.optUse_6 = New System.Windows.Forms.RadioButton()
        Me.optUse_5 = New System.Windows.Forms.RadioButton()
        Me.optUse_4 = New System.Windows.Forms.RadioButton()
        Me.optUse_3 = New System.Windows.Forms.RadioButton()
        Me.optUse_2 = New System.Windows.Forms.RadioButton()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.optUse_1 = New System.Windows.Forms.RadioButton()
        Me.optUse_0 = New System.Windows.Forms.RadioButton()
        Me.gp_Shape = New System.Windows.Forms.GroupBox()
        Me.optShape_9 = New System.Windows.Forms.RadioButton()
        Me.optShape_8 = New System.Windows.Forms.RadioButton()
        Me.optShape_7 = New System.Windows.Forms.RadioButton()
        Me.optShape_5 = New System.Windows.Forms.RadioButton()
        Me.optShape_6 = New System.Windows.Forms.RadioButton()
        Me.optShape_4 = New System.Windows.Forms.RadioButton()
        Me.optShape_3 = New System.Windows.Forms.RadioButton()
        Me.optShape_2 = New System.Windows.Forms.RadioButton()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.optShape_1 = New System.Windows.Forms.RadioButton()
        Me.optShape_0 = New System.Windows.Forms.RadioButton()
        Me.gp_Zai = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.optZai_1 = New System.Windows.Forms.RadioButton()
        Me.optZai_0 = New System.Windows.Forms.RadioButton()
        Me.gp_FD = New System.Windows.Forms.GroupBox()
        Me.lblStatic2_21 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.optFD_1 = New System.Windows.Forms.RadioButton()
        Me.optFD_0 = New System.Windows.Forms.RadioButton()
        Me.tabSyurui = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.panPlan_1 = New System.Windows.Forms.Panel()
        Me.grpPlan_1 = New System.Windows.Forms.GroupBox()
        Me.cmdPlan_16 = New System.Windows.Forms.Button()
        Me.cmdPlan_13 = New System.Windows.Forms.Button()
        Me.cmdPlan_15 = New System.Windows.Forms.Button()
        Me.cmdPlan_12 = New System.Windows.Forms.Button()
        Me.cmdPlan_14 = New System.Windows.Forms.Button()
        Me.cmdPlan_11 = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.panPlan_2 = New System.Windows.Forms.Panel()
        Me.grpPlan_2 = New System.Windows.Forms.GroupBox()
        Me.cmdPlan_26 = New System.Windows.Forms.Button()
        Me.cmdPlan_23 = New System.Windows.Forms.Button()
        Me.cmdPlan_25 = New System.Windows.Forms.Button()
        Me.cmdPlan_22 = New System.Windows.Forms.Button()
        Me.cmdPlan_24 = New System.Windows.Forms.Button()
        Me.cmdPlan_21 = New System.Windows.Forms.Button()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.panPlan_3 = New System.Windows.Forms.Panel()
        Me.grpPlan_3 = New System.Windows.Forms.GroupBox()
        Me.cmdPlan_36 = New System.Windows.Forms.Button()
        Me.cmdPlan_33 = New System.Windows.Forms.Button()
        Me.cmdPlan_35 = New System.Windows.Forms.Button()
        Me.cmdPlan_32 = New System.Windows.Forms.Button()
        Me.cmdPlan_34 = New System.Windows.Forms.Button()
        Me.cmdPlan_31 = New System.Windows.Forms.Button()
        Me.panSiyou = New System.Windows.Forms.Panel()
        Me.lstSiyou = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboSiyou = New System.Windows.Forms.ComboBox()
        Me.panPlanDown.SuspendLayout()
        Me.tblLayPlan.SuspendLayout()
        Me.panImage_Out.SuspendLayout()
        Me.panImage_In.SuspendLayout()
        CType(Me.leadPlan, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panKiki_Out.SuspendLayout()
        Me.panKiki_In.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.fra_Iro.SuspendLayout()
        Me.fra_VB.SuspendLayout()
        Me.fra_In.SuspendLayout()
        Me.gpIn_HiLo.SuspendLayout()
        Me.fra_Qhi.SuspendLayout()
        Me.gpQhi_Shape.SuspendLayout()
        Me.gpQhi_Zai.SuspendLayout()
        Me.gpQhi_FD.SuspendLayout()
        Me.gpQhi_HiLo.SuspendLayout()
        Me.fra_HiLo.SuspendLayout()
        Me.fra_Hood.SuspendLayout()
        Me.gp_Ami.SuspendLayout()
        Me.fra_Ami.SuspendLayout()
        Me.fra_Garari.SuspendLayout()
        Me.gp_Use.SuspendLayout()
        Me.gp_Shape.SuspendLayout()
        Me.gp_Zai.SuspendLayout()
        Me.gp_FD.SuspendLayout()
        Me.tabSyurui.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.panPlan_1.SuspendLayout()
        Me.grpPlan_1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.panPlan_2.SuspendLayout()
        Me.grpPlan_2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.panPlan_3.SuspendLayout()
        Me.grpPlan_3.SuspendLayout()
        Me.panSiyou.SuspendLayout()
        Me.SuspendLayout()
        '
        'panPlanDown
        '
        Me.panPlanDown.BackgroundImage = My.Resources.Resources.BackBaigeLight
        Me.panPlanDown.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panPlanDown.Controls.Add(Me.lblSelectPlan)
        Me.panPlanDown.Controls.Add(Me.lblStatic)
        Me.panPlanDown.Controls.Add(Me.Cancel_Button)
        Me.panPlanDown.Controls.Add(Me.OK_Button)
        Me.panPlanDown.Controls.Add(Me.lblWeb_3)
        Me.panPlanDown.Controls.Add(Me.lblDuct_4)
        Me.panPlanDown.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panPlanDown.Location = New System.Drawing.Point(0, 634)
        Me.panPlanDown.Name = "panPlanDown"
        Me.panPlanDown.Size = New System.Drawing.Size(892, 52)
        Me.panPlanDown.TabIndex = 13
        '
        'lblSelectPlan
        '
        Me.lblSelectPlan.BackColor = System.Drawing.Color.White
        Me.lblSelectPlan.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSelectPlan.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblSelectPlan.ForeColor = System.Drawing.Color.Black
        Me.lblSelectPlan.Location = New System.Drawing.Point(396, 19)
        Me.lblSelectPlan.Name = "lblSelectPlan"
        Me.lblSelectPlan.Size = New System.Drawing.Size(274, 30)
        Me.lblSelectPlan.TabIndex = 357
        '
        'lblStatic
        '
        Me.lblStatic.AutoSize = True
        Me.lblStatic.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic.Location = New System.Drawing.Point(393, 5)
        Me.lblStatic.Name = "lblStatic"
        Me.lblStatic.Size = New System.Drawing.Size(193, 13)
        Me.lblStatic.TabIndex = 356
        Me.lblStatic.Text = "設定された　換気システムプラン："
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.Cancel_Button.Location = New System.Drawing.Point(786, 19)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(93, 27)
        Me.Cancel_Button.TabIndex = 355
        Me.Cancel_Button.Text = "キャンセル"
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(678, 19)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(93, 27)
        Me.OK_Button.TabIndex = 354
        Me.OK_Button.Text = "OK"
        '
        'lblWeb_3
        '
        Me.lblWeb_3.AutoSize = True
        Me.lblWeb_3.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblWeb_3.Location = New System.Drawing.Point(12, 28)
        Me.lblWeb_3.Name = "lblWeb_3"
        Me.lblWeb_3.Size = New System.Drawing.Size(184, 13)
        Me.lblWeb_3.TabIndex = 353
        Me.lblWeb_3.TabStop = True
        Me.lblWeb_3.Text = "http://lorvolin.jp/kanki/24h/"
        '
        'lblDuct_4
        '
        Me.lblDuct_4.AutoSize = True
        Me.lblDuct_4.BackColor = System.Drawing.Color.Transparent
        Me.lblDuct_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDuct_4.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblDuct_4.ForeColor = System.Drawing.Color.Black
        Me.lblDuct_4.Location = New System.Drawing.Point(12, 5)
        Me.lblDuct_4.Name = "lblDuct_4"
        Me.lblDuct_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDuct_4.Size = New System.Drawing.Size(341, 13)
        Me.lblDuct_4.TabIndex = 352
        Me.lblDuct_4.Text = "詳しい換気方式についてｲﾝﾀｰﾈｯﾄ上でも紹介しております。"
        '
        'tblLayPlan
        '
        Me.tblLayPlan.BackgroundImage = My.Resources.Resources.BackStoneLight
        Me.tblLayPlan.ColumnCount = 1
        Me.tblLayPlan.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.tblLayPlan.Controls.Add(Me.panImage_Out, 0, 2)
        Me.tblLayPlan.Controls.Add(Me.panKiki_Out, 0, 3)
        Me.tblLayPlan.Controls.Add(Me.tabSyurui, 0, 1)
        Me.tblLayPlan.Controls.Add(Me.panSiyou, 0, 0)
        Me.tblLayPlan.Location = New System.Drawing.Point(0, 0)
        Me.tblLayPlan.Name = "tblLayPlan"
        Me.tblLayPlan.RowCount = 4
        Me.tblLayPlan.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.tblLayPlan.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 180.0!))
        Me.tblLayPlan.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 118.0!))
        Me.tblLayPlan.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 500.0!))
        Me.tblLayPlan.Size = New System.Drawing.Size(892, 689)
        Me.tblLayPlan.TabIndex = 12
        '
        'panImage_Out
        '
        Me.panImage_Out.BackgroundImage = My.Resources.Resources.BackBaigeLight
        Me.panImage_Out.Controls.Add(Me.panImage_In)
        Me.panImage_Out.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panImage_Out.Location = New System.Drawing.Point(3, 213)
        Me.panImage_Out.Name = "panImage_Out"
        Me.panImage_Out.Size = New System.Drawing.Size(886, 112)
        Me.panImage_Out.TabIndex = 12
        '
        'panImage_In
        '
        Me.panImage_In.BackColor = System.Drawing.Color.LightSkyBlue
        Me.panImage_In.Controls.Add(Me.leadPlan)
        Me.panImage_In.Location = New System.Drawing.Point(26, 14)
        Me.panImage_In.Name = "panImage_In"
        Me.panImage_In.Size = New System.Drawing.Size(813, 394)
        Me.panImage_In.TabIndex = 344
        '
        'leadPlan
        '
        Me.leadPlan.Location = New System.Drawing.Point(38, 20)
        Me.leadPlan.Name = "leadPlan"
        Me.leadPlan.OcxState = CType(resources.GetObject("leadPlan.OcxState"), System.Windows.Forms.AxHost.State)
        Me.leadPlan.TabIndex = 344
        Me.leadPlan.TabStop = False
        '
        'panKiki_Out
        '
        Me.panKiki_Out.BackgroundImage = My.Resources.Resources.BackBaigeLight
        Me.panKiki_Out.Controls.Add(Me.panKiki_In)
        Me.panKiki_Out.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panKiki_Out.Location = New System.Drawing.Point(3, 331)
        Me.panKiki_Out.Name = "panKiki_Out"
        Me.panKiki_Out.Size = New System.Drawing.Size(886, 494)
        Me.panKiki_Out.TabIndex = 13
        '
        'panKiki_In
        '
        Me.panKiki_In.BackColor = System.Drawing.Color.LightSkyBlue
        Me.panKiki_In.Controls.Add(Me.Panel1)
        Me.panKiki_In.Location = New System.Drawing.Point(26, 3)
        Me.panKiki_In.Name = "panKiki_In"
        Me.panKiki_In.Size = New System.Drawing.Size(813, 457)
        Me.panKiki_In.TabIndex = 15
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BackgroundImage = My.Resources.Resources.BackStoneLight
        Me.Panel1.Controls.Add(Me.fra_Iro)
        Me.Panel1.Controls.Add(Me.fra_VB)
        Me.Panel1.Controls.Add(Me.fra_In)
        Me.Panel1.Controls.Add(Me.fra_Qhi)
        Me.Panel1.Controls.Add(Me.fra_HiLo)
        Me.Panel1.Controls.Add(Me.fra_Hood)
        Me.Panel1.Location = New System.Drawing.Point(12, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(789, 445)
        Me.Panel1.TabIndex = 2
        '
        'fra_Iro
        '
        Me.fra_Iro.BackColor = System.Drawing.Color.Transparent
        Me.fra_Iro.Controls.Add(Me.Label15)
        Me.fra_Iro.Controls.Add(Me.lstIro)
        Me.fra_Iro.Controls.Add(Me.cboIro)
        Me.fra_Iro.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.fra_Iro.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fra_Iro.Location = New System.Drawing.Point(610, 374)
        Me.fra_Iro.Name = "fra_Iro"
        Me.fra_Iro.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fra_Iro.Size = New System.Drawing.Size(164, 68)
        Me.fra_Iro.TabIndex = 312
        Me.fra_Iro.TabStop = False
        Me.fra_Iro.Text = "【屋外フード】"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(3, 35)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(32, 15)
        Me.Label15.TabIndex = 316
        Me.Label15.Text = "色："
        '
        'lstIro
        '
        Me.lstIro.FormattingEnabled = True
        Me.lstIro.ItemHeight = 15
        Me.lstIro.Location = New System.Drawing.Point(104, 9)
        Me.lstIro.Name = "lstIro"
        Me.lstIro.Size = New System.Drawing.Size(60, 19)
        Me.lstIro.TabIndex = 7
        Me.lstIro.Visible = False
        '
        'cboIro
        '
        Me.cboIro.FormattingEnabled = True
        Me.cboIro.Location = New System.Drawing.Point(35, 32)
        Me.cboIro.Name = "cboIro"
        Me.cboIro.Size = New System.Drawing.Size(127, 23)
        Me.cboIro.TabIndex = 0
        '
        'fra_VB
        '
        Me.fra_VB.BackColor = System.Drawing.Color.Transparent
        Me.fra_VB.Controls.Add(Me.optVB_2)
        Me.fra_VB.Controls.Add(Me.optVB_1)
        Me.fra_VB.Controls.Add(Me.optVB_0)
        Me.fra_VB.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.fra_VB.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fra_VB.Location = New System.Drawing.Point(610, 260)
        Me.fra_VB.Name = "fra_VB"
        Me.fra_VB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fra_VB.Size = New System.Drawing.Size(164, 100)
        Me.fra_VB.TabIndex = 50
        Me.fra_VB.TabStop = False
        Me.fra_VB.Text = "【屋外フード】"
        '
        'optVB_2
        '
        Me.optVB_2.AutoSize = True
        Me.optVB_2.BackColor = System.Drawing.Color.Transparent
        Me.optVB_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.optVB_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optVB_2.Location = New System.Drawing.Point(14, 72)
        Me.optVB_2.Name = "optVB_2"
        Me.optVB_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optVB_2.Size = New System.Drawing.Size(53, 17)
        Me.optVB_2.TabIndex = 3
        Me.optVB_2.TabStop = True
        Me.optVB_2.Text = "他社"
        Me.optVB_2.UseVisualStyleBackColor = False
        '
        'optVB_1
        '
        Me.optVB_1.AutoSize = True
        Me.optVB_1.BackColor = System.Drawing.Color.Transparent
        Me.optVB_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optVB_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optVB_1.Location = New System.Drawing.Point(14, 48)
        Me.optVB_1.Name = "optVB_1"
        Me.optVB_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optVB_1.Size = New System.Drawing.Size(71, 17)
        Me.optVB_1.TabIndex = 2
        Me.optVB_1.TabStop = True
        Me.optVB_1.Text = "VB品番"
        Me.optVB_1.UseVisualStyleBackColor = False
        '
        'optVB_0
        '
        Me.optVB_0.AutoSize = True
        Me.optVB_0.BackColor = System.Drawing.Color.Transparent
        Me.optVB_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optVB_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optVB_0.Location = New System.Drawing.Point(14, 24)
        Me.optVB_0.Name = "optVB_0"
        Me.optVB_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optVB_0.Size = New System.Drawing.Size(70, 17)
        Me.optVB_0.TabIndex = 1
        Me.optVB_0.TabStop = True
        Me.optVB_0.Text = "FY品番"
        Me.optVB_0.UseVisualStyleBackColor = False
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
        Me.fra_In.Location = New System.Drawing.Point(610, 90)
        Me.fra_In.Name = "fra_In"
        Me.fra_In.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fra_In.Size = New System.Drawing.Size(164, 160)
        Me.fra_In.TabIndex = 40
        Me.fra_In.TabStop = False
        Me.fra_In.Text = "【給気機器設定】"
        '
        'gpIn_HiLo
        '
        Me.gpIn_HiLo.Controls.Add(Me.Label12)
        Me.gpIn_HiLo.Controls.Add(Me.optAirInHiLo_1)
        Me.gpIn_HiLo.Controls.Add(Me.optAirInHiLo_0)
        Me.gpIn_HiLo.Location = New System.Drawing.Point(30, 70)
        Me.gpIn_HiLo.Name = "gpIn_HiLo"
        Me.gpIn_HiLo.Size = New System.Drawing.Size(120, 60)
        Me.gpIn_HiLo.TabIndex = 41
        Me.gpIn_HiLo.TabStop = False
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(9, 15)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(79, 13)
        Me.Label12.TabIndex = 315
        Me.Label12.Text = "●風量ノッチ"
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
        Me.optAirInType_2.Location = New System.Drawing.Point(16, 140)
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
        'fra_Qhi
        '
        Me.fra_Qhi.BackColor = System.Drawing.Color.Transparent
        Me.fra_Qhi.Controls.Add(Me.optQhiType_4)
        Me.fra_Qhi.Controls.Add(Me.optQhiType_2)
        Me.fra_Qhi.Controls.Add(Me.optQhiType_3)
        Me.fra_Qhi.Controls.Add(Me.lblMsgHoodQhi)
        Me.fra_Qhi.Controls.Add(Me.gpQhi_Shape)
        Me.fra_Qhi.Controls.Add(Me.gpQhi_Zai)
        Me.fra_Qhi.Controls.Add(Me.gpQhi_FD)
        Me.fra_Qhi.Controls.Add(Me.gpQhi_HiLo)
        Me.fra_Qhi.Controls.Add(Me.optQhiType_0)
        Me.fra_Qhi.Controls.Add(Me.optQhiType_1)
        Me.fra_Qhi.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.fra_Qhi.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fra_Qhi.Location = New System.Drawing.Point(20, 10)
        Me.fra_Qhi.Name = "fra_Qhi"
        Me.fra_Qhi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fra_Qhi.Size = New System.Drawing.Size(220, 390)
        Me.fra_Qhi.TabIndex = 10
        Me.fra_Qhi.TabStop = False
        Me.fra_Qhi.Text = "【Q-hiﾌｧﾝ選択】"
        '
        'optQhiType_4
        '
        Me.optQhiType_4.AutoSize = True
        Me.optQhiType_4.BackColor = System.Drawing.Color.Transparent
        Me.optQhiType_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.optQhiType_4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optQhiType_4.Location = New System.Drawing.Point(126, 4)
        Me.optQhiType_4.Name = "optQhiType_4"
        Me.optQhiType_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optQhiType_4.Size = New System.Drawing.Size(76, 17)
        Me.optQhiType_4.TabIndex = 5
        Me.optQhiType_4.TabStop = True
        Me.optQhiType_4.Text = "KWタイプ"
        Me.optQhiType_4.UseVisualStyleBackColor = False
        Me.optQhiType_4.Visible = False
        '
        'optQhiType_2
        '
        Me.optQhiType_2.AutoSize = True
        Me.optQhiType_2.BackColor = System.Drawing.Color.Transparent
        Me.optQhiType_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.optQhiType_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optQhiType_2.Location = New System.Drawing.Point(26, 44)
        Me.optQhiType_2.Name = "optQhiType_2"
        Me.optQhiType_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optQhiType_2.Size = New System.Drawing.Size(90, 17)
        Me.optQhiType_2.TabIndex = 3
        Me.optQhiType_2.TabStop = True
        Me.optQhiType_2.Text = "W,WJタイプ"
        Me.optQhiType_2.UseVisualStyleBackColor = False
        Me.optQhiType_2.Visible = False
        '
        'optQhiType_3
        '
        Me.optQhiType_3.AutoSize = True
        Me.optQhiType_3.BackColor = System.Drawing.Color.Transparent
        Me.optQhiType_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.optQhiType_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optQhiType_3.Location = New System.Drawing.Point(126, 44)
        Me.optQhiType_3.Name = "optQhiType_3"
        Me.optQhiType_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optQhiType_3.Size = New System.Drawing.Size(86, 17)
        Me.optQhiType_3.TabIndex = 4
        Me.optQhiType_3.TabStop = True
        Me.optQhiType_3.Text = "X,XJタイプ"
        Me.optQhiType_3.UseVisualStyleBackColor = False
        Me.optQhiType_3.Visible = False
        '
        'lblMsgHoodQhi
        '
        Me.lblMsgHoodQhi.AutoSize = True
        Me.lblMsgHoodQhi.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMsgHoodQhi.ForeColor = System.Drawing.Color.Red
        Me.lblMsgHoodQhi.Location = New System.Drawing.Point(10, 365)
        Me.lblMsgHoodQhi.Name = "lblMsgHoodQhi"
        Me.lblMsgHoodQhi.Size = New System.Drawing.Size(185, 13)
        Me.lblMsgHoodQhi.TabIndex = 317
        Me.lblMsgHoodQhi.Text = "選択条件のフードはありません。"
        Me.lblMsgHoodQhi.Visible = False
        '
        'gpQhi_Shape
        '
        Me.gpQhi_Shape.Controls.Add(Me.Label4)
        Me.gpQhi_Shape.Controls.Add(Me.optQhiShape_1)
        Me.gpQhi_Shape.Controls.Add(Me.optQhiShape_0)
        Me.gpQhi_Shape.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gpQhi_Shape.Location = New System.Drawing.Point(6, 260)
        Me.gpQhi_Shape.Name = "gpQhi_Shape"
        Me.gpQhi_Shape.Size = New System.Drawing.Size(210, 60)
        Me.gpQhi_Shape.TabIndex = 14
        Me.gpQhi_Shape.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(9, 15)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(49, 13)
        Me.Label4.TabIndex = 315
        Me.Label4.Text = "●形状"
        '
        'optQhiShape_1
        '
        Me.optQhiShape_1.AutoSize = True
        Me.optQhiShape_1.Location = New System.Drawing.Point(130, 39)
        Me.optQhiShape_1.Name = "optQhiShape_1"
        Me.optQhiShape_1.Size = New System.Drawing.Size(53, 17)
        Me.optQhiShape_1.TabIndex = 2
        Me.optQhiShape_1.TabStop = True
        Me.optQhiShape_1.Text = "角形"
        Me.optQhiShape_1.UseVisualStyleBackColor = True
        '
        'optQhiShape_0
        '
        Me.optQhiShape_0.AutoSize = True
        Me.optQhiShape_0.Location = New System.Drawing.Point(20, 39)
        Me.optQhiShape_0.Name = "optQhiShape_0"
        Me.optQhiShape_0.Size = New System.Drawing.Size(91, 17)
        Me.optQhiShape_0.TabIndex = 1
        Me.optQhiShape_0.TabStop = True
        Me.optQhiShape_0.Text = "標準(丸形)"
        Me.optQhiShape_0.UseVisualStyleBackColor = True
        '
        'gpQhi_Zai
        '
        Me.gpQhi_Zai.Controls.Add(Me.Label3)
        Me.gpQhi_Zai.Controls.Add(Me.optQhiZai_1)
        Me.gpQhi_Zai.Controls.Add(Me.optQhiZai_0)
        Me.gpQhi_Zai.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gpQhi_Zai.Location = New System.Drawing.Point(6, 190)
        Me.gpQhi_Zai.Name = "gpQhi_Zai"
        Me.gpQhi_Zai.Size = New System.Drawing.Size(210, 60)
        Me.gpQhi_Zai.TabIndex = 13
        Me.gpQhi_Zai.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(49, 13)
        Me.Label3.TabIndex = 315
        Me.Label3.Text = "●材質"
        '
        'optQhiZai_1
        '
        Me.optQhiZai_1.AutoSize = True
        Me.optQhiZai_1.Location = New System.Drawing.Point(130, 39)
        Me.optQhiZai_1.Name = "optQhiZai_1"
        Me.optQhiZai_1.Size = New System.Drawing.Size(68, 17)
        Me.optQhiZai_1.TabIndex = 2
        Me.optQhiZai_1.TabStop = True
        Me.optQhiZai_1.Text = "ｽﾃﾝﾚｽ"
        Me.optQhiZai_1.UseVisualStyleBackColor = True
        '
        'optQhiZai_0
        '
        Me.optQhiZai_0.AutoSize = True
        Me.optQhiZai_0.Location = New System.Drawing.Point(20, 39)
        Me.optQhiZai_0.Name = "optQhiZai_0"
        Me.optQhiZai_0.Size = New System.Drawing.Size(91, 17)
        Me.optQhiZai_0.TabIndex = 1
        Me.optQhiZai_0.TabStop = True
        Me.optQhiZai_0.Text = "標準(樹脂)"
        Me.optQhiZai_0.UseVisualStyleBackColor = True
        '
        'gpQhi_FD
        '
        Me.gpQhi_FD.Controls.Add(Me.Label8)
        Me.gpQhi_FD.Controls.Add(Me.Label2)
        Me.gpQhi_FD.Controls.Add(Me.optQhiFD_1)
        Me.gpQhi_FD.Controls.Add(Me.optQhiFD_0)
        Me.gpQhi_FD.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gpQhi_FD.Location = New System.Drawing.Point(6, 115)
        Me.gpQhi_FD.Name = "gpQhi_FD"
        Me.gpQhi_FD.Size = New System.Drawing.Size(210, 70)
        Me.gpQhi_FD.TabIndex = 12
        Me.gpQhi_FD.TabStop = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label8.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(24, 29)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(142, 13)
        Me.Label8.TabIndex = 317
        Me.Label8.Text = "※屋外ﾌｰﾄﾞ設定と連動"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(119, 13)
        Me.Label2.TabIndex = 315
        Me.Label2.Text = "●ファイヤーダンパー"
        '
        'optQhiFD_1
        '
        Me.optQhiFD_1.AutoSize = True
        Me.optQhiFD_1.Location = New System.Drawing.Point(130, 49)
        Me.optQhiFD_1.Name = "optQhiFD_1"
        Me.optQhiFD_1.Size = New System.Drawing.Size(63, 17)
        Me.optQhiFD_1.TabIndex = 2
        Me.optQhiFD_1.TabStop = True
        Me.optQhiFD_1.Text = "FDあり"
        Me.optQhiFD_1.UseVisualStyleBackColor = True
        '
        'optQhiFD_0
        '
        Me.optQhiFD_0.AutoSize = True
        Me.optQhiFD_0.Location = New System.Drawing.Point(20, 49)
        Me.optQhiFD_0.Name = "optQhiFD_0"
        Me.optQhiFD_0.Size = New System.Drawing.Size(64, 17)
        Me.optQhiFD_0.TabIndex = 1
        Me.optQhiFD_0.TabStop = True
        Me.optQhiFD_0.Text = "FDなし"
        Me.optQhiFD_0.UseVisualStyleBackColor = True
        '
        'gpQhi_HiLo
        '
        Me.gpQhi_HiLo.Controls.Add(Me.Label5)
        Me.gpQhi_HiLo.Controls.Add(Me.optQhiHiLo_1)
        Me.gpQhi_HiLo.Controls.Add(Me.optQhiHiLo_0)
        Me.gpQhi_HiLo.Location = New System.Drawing.Point(6, 61)
        Me.gpQhi_HiLo.Name = "gpQhi_HiLo"
        Me.gpQhi_HiLo.Size = New System.Drawing.Size(210, 54)
        Me.gpQhi_HiLo.TabIndex = 11
        Me.gpQhi_HiLo.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(9, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(79, 13)
        Me.Label5.TabIndex = 315
        Me.Label5.Text = "●風量ノッチ"
        '
        'optQhiHiLo_1
        '
        Me.optQhiHiLo_1.AutoSize = True
        Me.optQhiHiLo_1.Location = New System.Drawing.Point(130, 32)
        Me.optQhiHiLo_1.Name = "optQhiHiLo_1"
        Me.optQhiHiLo_1.Size = New System.Drawing.Size(39, 17)
        Me.optQhiHiLo_1.TabIndex = 2
        Me.optQhiHiLo_1.TabStop = True
        Me.optQhiHiLo_1.Text = "弱"
        Me.optQhiHiLo_1.UseVisualStyleBackColor = True
        '
        'optQhiHiLo_0
        '
        Me.optQhiHiLo_0.AutoSize = True
        Me.optQhiHiLo_0.Location = New System.Drawing.Point(20, 32)
        Me.optQhiHiLo_0.Name = "optQhiHiLo_0"
        Me.optQhiHiLo_0.Size = New System.Drawing.Size(39, 17)
        Me.optQhiHiLo_0.TabIndex = 1
        Me.optQhiHiLo_0.TabStop = True
        Me.optQhiHiLo_0.Text = "強"
        Me.optQhiHiLo_0.UseVisualStyleBackColor = True
        '
        'optQhiType_0
        '
        Me.optQhiType_0.AutoSize = True
        Me.optQhiType_0.BackColor = System.Drawing.Color.Transparent
        Me.optQhiType_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optQhiType_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optQhiType_0.Location = New System.Drawing.Point(26, 21)
        Me.optQhiType_0.Name = "optQhiType_0"
        Me.optQhiType_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optQhiType_0.Size = New System.Drawing.Size(73, 17)
        Me.optQhiType_0.TabIndex = 1
        Me.optQhiType_0.TabStop = True
        Me.optQhiType_0.Text = "A2タイプ"
        Me.optQhiType_0.UseVisualStyleBackColor = False
        '
        'optQhiType_1
        '
        Me.optQhiType_1.AutoSize = True
        Me.optQhiType_1.BackColor = System.Drawing.Color.Transparent
        Me.optQhiType_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optQhiType_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optQhiType_1.Location = New System.Drawing.Point(126, 21)
        Me.optQhiType_1.Name = "optQhiType_1"
        Me.optQhiType_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optQhiType_1.Size = New System.Drawing.Size(65, 17)
        Me.optQhiType_1.TabIndex = 2
        Me.optQhiType_1.TabStop = True
        Me.optQhiType_1.Text = "Vタイプ"
        Me.optQhiType_1.UseVisualStyleBackColor = False
        '
        'fra_HiLo
        '
        Me.fra_HiLo.BackColor = System.Drawing.Color.Transparent
        Me.fra_HiLo.Controls.Add(Me.Label13)
        Me.fra_HiLo.Controls.Add(Me.optHiLo_0)
        Me.fra_HiLo.Controls.Add(Me.optHiLo_1)
        Me.fra_HiLo.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.fra_HiLo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fra_HiLo.Location = New System.Drawing.Point(610, 10)
        Me.fra_HiLo.Name = "fra_HiLo"
        Me.fra_HiLo.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fra_HiLo.Size = New System.Drawing.Size(164, 70)
        Me.fra_HiLo.TabIndex = 30
        Me.fra_HiLo.TabStop = False
        Me.fra_HiLo.Text = "【設計風量設定】"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label13.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label13.Location = New System.Drawing.Point(6, 49)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(154, 13)
        Me.Label13.TabIndex = 317
        Me.Label13.Text = "※常時換気ﾉｯﾁのみ対象"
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
        'fra_Hood
        '
        Me.fra_Hood.BackColor = System.Drawing.Color.Transparent
        Me.fra_Hood.Controls.Add(Me.gp_Ami)
        Me.fra_Hood.Controls.Add(Me.lblMsgHood)
        Me.fra_Hood.Controls.Add(Me.gp_Use)
        Me.fra_Hood.Controls.Add(Me.gp_Shape)
        Me.fra_Hood.Controls.Add(Me.gp_Zai)
        Me.fra_Hood.Controls.Add(Me.gp_FD)
        Me.fra_Hood.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.fra_Hood.ForeColor = System.Drawing.SystemColors.ControlText
        Me.fra_Hood.Location = New System.Drawing.Point(244, 10)
        Me.fra_Hood.Name = "fra_Hood"
        Me.fra_Hood.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fra_Hood.Size = New System.Drawing.Size(360, 432)
        Me.fra_Hood.TabIndex = 20
        Me.fra_Hood.TabStop = False
        Me.fra_Hood.Text = "【屋外フード設定 (Q-hiﾌｧﾝ除く)】"
        '
        'gp_Ami
        '
        Me.gp_Ami.Controls.Add(Me.fra_Ami)
        Me.gp_Ami.Controls.Add(Me.fra_Garari)
        Me.gp_Ami.Controls.Add(Me.Label14)
        Me.gp_Ami.Location = New System.Drawing.Point(6, 340)
        Me.gp_Ami.Name = "gp_Ami"
        Me.gp_Ami.Size = New System.Drawing.Size(348, 64)
        Me.gp_Ami.TabIndex = 321
        Me.gp_Ami.TabStop = False
        '
        'fra_Ami
        '
        Me.fra_Ami.Controls.Add(Me.Label11)
        Me.fra_Ami.Controls.Add(Me.optAmi_1)
        Me.fra_Ami.Controls.Add(Me.optAmi_0)
        Me.fra_Ami.Location = New System.Drawing.Point(120, 33)
        Me.fra_Ami.Name = "fra_Ami"
        Me.fra_Ami.Size = New System.Drawing.Size(194, 28)
        Me.fra_Ami.TabIndex = 318
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.Cursor = System.Windows.Forms.Cursors.Default
        Me.Label11.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label11.Location = New System.Drawing.Point(7, 9)
        Me.Label11.Name = "Label11"
        Me.Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label11.Size = New System.Drawing.Size(57, 13)
        Me.Label11.TabIndex = 317
        Me.Label11.Text = "防虫網："
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'optAmi_1
        '
        Me.optAmi_1.AutoSize = True
        Me.optAmi_1.BackColor = System.Drawing.Color.Transparent
        Me.optAmi_1.Checked = True
        Me.optAmi_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAmi_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAmi_1.Location = New System.Drawing.Point(65, 5)
        Me.optAmi_1.Name = "optAmi_1"
        Me.optAmi_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAmi_1.Size = New System.Drawing.Size(46, 17)
        Me.optAmi_1.TabIndex = 0
        Me.optAmi_1.TabStop = True
        Me.optAmi_1.Text = "あり"
        Me.optAmi_1.UseVisualStyleBackColor = False
        '
        'optAmi_0
        '
        Me.optAmi_0.AutoSize = True
        Me.optAmi_0.BackColor = System.Drawing.Color.Transparent
        Me.optAmi_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optAmi_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optAmi_0.Location = New System.Drawing.Point(120, 5)
        Me.optAmi_0.Name = "optAmi_0"
        Me.optAmi_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optAmi_0.Size = New System.Drawing.Size(47, 17)
        Me.optAmi_0.TabIndex = 1
        Me.optAmi_0.TabStop = True
        Me.optAmi_0.Text = "なし"
        Me.optAmi_0.UseVisualStyleBackColor = False
        '
        'fra_Garari
        '
        Me.fra_Garari.Controls.Add(Me.lblStatic2_22)
        Me.fra_Garari.Controls.Add(Me.optGarari_1)
        Me.fra_Garari.Controls.Add(Me.optGarari_0)
        Me.fra_Garari.Location = New System.Drawing.Point(120, 6)
        Me.fra_Garari.Name = "fra_Garari"
        Me.fra_Garari.Size = New System.Drawing.Size(194, 28)
        Me.fra_Garari.TabIndex = 317
        '
        'lblStatic2_22
        '
        Me.lblStatic2_22.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic2_22.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic2_22.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic2_22.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic2_22.Location = New System.Drawing.Point(7, 9)
        Me.lblStatic2_22.Name = "lblStatic2_22"
        Me.lblStatic2_22.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic2_22.Size = New System.Drawing.Size(57, 13)
        Me.lblStatic2_22.TabIndex = 317
        Me.lblStatic2_22.Text = "ガラリ："
        Me.lblStatic2_22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'optGarari_1
        '
        Me.optGarari_1.AutoSize = True
        Me.optGarari_1.BackColor = System.Drawing.Color.Transparent
        Me.optGarari_1.Checked = True
        Me.optGarari_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.optGarari_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optGarari_1.Location = New System.Drawing.Point(65, 5)
        Me.optGarari_1.Name = "optGarari_1"
        Me.optGarari_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optGarari_1.Size = New System.Drawing.Size(46, 17)
        Me.optGarari_1.TabIndex = 0
        Me.optGarari_1.TabStop = True
        Me.optGarari_1.Text = "あり"
        Me.optGarari_1.UseVisualStyleBackColor = False
        '
        'optGarari_0
        '
        Me.optGarari_0.AutoSize = True
        Me.optGarari_0.BackColor = System.Drawing.Color.Transparent
        Me.optGarari_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.optGarari_0.ForeColor = System.Drawing.SystemColors.ControlText
        Me.optGarari_0.Location = New System.Drawing.Point(120, 5)
        Me.optGarari_0.Name = "optGarari_0"
        Me.optGarari_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.optGarari_0.Size = New System.Drawing.Size(47, 17)
        Me.optGarari_0.TabIndex = 1
        Me.optGarari_0.TabStop = True
        Me.optGarari_0.Text = "なし"
        Me.optGarari_0.UseVisualStyleBackColor = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(9, 15)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(91, 13)
        Me.Label14.TabIndex = 315
        Me.Label14.Text = "●開口部仕様"
        '
        'lblMsgHood
        '
        Me.lblMsgHood.AutoSize = True
        Me.lblMsgHood.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblMsgHood.ForeColor = System.Drawing.Color.Red
        Me.lblMsgHood.Location = New System.Drawing.Point(25, 410)
        Me.lblMsgHood.Name = "lblMsgHood"
        Me.lblMsgHood.Size = New System.Drawing.Size(185, 13)
        Me.lblMsgHood.TabIndex = 319
        Me.lblMsgHood.Text = "選択条件のフードはありません。"
        Me.lblMsgHood.Visible = False
        '
        'gp_Use
        '
        Me.gp_Use.Controls.Add(Me.optUse_7)
        Me.gp_Use.Controls.Add(Me.optUse_6)
        Me.gp_Use.Controls.Add(Me.optUse_5)
        Me.gp_Use.Controls.Add(Me.optUse_4)
        Me.gp_Use.Controls.Add(Me.optUse_3)
        Me.gp_Use.Controls.Add(Me.optUse_2)
        Me.gp_Use.Controls.Add(Me.Label9)
        Me.gp_Use.Controls.Add(Me.optUse_1)
        Me.gp_Use.Controls.Add(Me.optUse_0)
        Me.gp_Use.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gp_Use.Location = New System.Drawing.Point(6, 258)
        Me.gp_Use.Name = "gp_Use"
        Me.gp_Use.Size = New System.Drawing.Size(348, 85)
        Me.gp_Use.TabIndex = 24
        Me.gp_Use.TabStop = False
        '
        'optUse_7
        '
        Me.optUse_7.AutoSize = True
        Me.optUse_7.Location = New System.Drawing.Point(130, 65)
        Me.optUse_7.Name = "optUse_7"
        Me.optUse_7.Size = New System.Drawing.Size(67, 17)
        Me.optUse_7.TabIndex = 5
        Me.optUse_7.TabStop = True
        Me.optUse_7.Text = "寒冷地"
        Me.optUse_7.UseVisualStyleBackColor = True
        '
        'optUse_6
        '
        Me.optUse_6.AutoSize = True
        Me.optUse_6.Location = New System.Drawing.Point(20, 65)
        Me.optUse_6.Name = "optUse_6"
        Me.optUse_6.Size = New System.Drawing.Size(53, 17)
        Me.optUse_6.TabIndex = 4
        Me.optUse_6.TabStop = True
        Me.optUse_6.Text = "平形"
        Me.optUse_6.UseVisualStyleBackColor = True
        '
        'optUse_5
        '
        Me.optUse_5.AutoSize = True
        Me.optUse_5.Location = New System.Drawing.Point(174, 11)
        Me.optUse_5.Name = "optUse_5"
        Me.optUse_5.Size = New System.Drawing.Size(61, 17)
        Me.optUse_5.TabIndex = 319
        Me.optUse_5.Text = "ﾀﾞﾐｰ5"
        Me.optUse_5.UseVisualStyleBackColor = True
        Me.optUse_5.Visible = False
        '
        'optUse_4
        '
        Me.optUse_4.AutoSize = True
        Me.optUse_4.Location = New System.Drawing.Point(95, 11)
        Me.optUse_4.Name = "optUse_4"
        Me.optUse_4.Size = New System.Drawing.Size(61, 17)
        Me.optUse_4.TabIndex = 318
        Me.optUse_4.Text = "ﾀﾞﾐｰ4"
        Me.optUse_4.UseVisualStyleBackColor = True
        Me.optUse_4.Visible = False
        '
        'optUse_3
        '
        Me.optUse_3.AutoSize = True
        Me.optUse_3.Location = New System.Drawing.Point(241, 13)
        Me.optUse_3.Name = "optUse_3"
        Me.optUse_3.Size = New System.Drawing.Size(67, 17)
        Me.optUse_3.TabIndex = 4
        Me.optUse_3.Text = "防虫網"
        Me.optUse_3.UseVisualStyleBackColor = True
        Me.optUse_3.Visible = False
        '
        'optUse_2
        '
        Me.optUse_2.AutoSize = True
        Me.optUse_2.Location = New System.Drawing.Point(230, 39)
        Me.optUse_2.Name = "optUse_2"
        Me.optUse_2.Size = New System.Drawing.Size(67, 17)
        Me.optUse_2.TabIndex = 3
        Me.optUse_2.TabStop = True
        Me.optUse_2.Text = "薄壁用"
        Me.optUse_2.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(9, 15)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(49, 13)
        Me.Label9.TabIndex = 315
        Me.Label9.Text = "●用途"
        '
        'optUse_1
        '
        Me.optUse_1.AutoSize = True
        Me.optUse_1.Location = New System.Drawing.Point(130, 39)
        Me.optUse_1.Name = "optUse_1"
        Me.optUse_1.Size = New System.Drawing.Size(67, 17)
        Me.optUse_1.TabIndex = 2
        Me.optUse_1.TabStop = True
        Me.optUse_1.Text = "防音用"
        Me.optUse_1.UseVisualStyleBackColor = True
        '
        'optUse_0
        '
        Me.optUse_0.AutoSize = True
        Me.optUse_0.Location = New System.Drawing.Point(20, 39)
        Me.optUse_0.Name = "optUse_0"
        Me.optUse_0.Size = New System.Drawing.Size(53, 17)
        Me.optUse_0.TabIndex = 1
        Me.optUse_0.TabStop = True
        Me.optUse_0.Text = "標準"
        Me.optUse_0.UseVisualStyleBackColor = True
        '
        'gp_Shape
        '
        Me.gp_Shape.Controls.Add(Me.optShape_9)
        Me.gp_Shape.Controls.Add(Me.optShape_8)
        Me.gp_Shape.Controls.Add(Me.optShape_7)
        Me.gp_Shape.Controls.Add(Me.optShape_5)
        Me.gp_Shape.Controls.Add(Me.optShape_6)
        Me.gp_Shape.Controls.Add(Me.optShape_4)
        Me.gp_Shape.Controls.Add(Me.optShape_3)
        Me.gp_Shape.Controls.Add(Me.optShape_2)
        Me.gp_Shape.Controls.Add(Me.Label7)
        Me.gp_Shape.Controls.Add(Me.optShape_1)
        Me.gp_Shape.Controls.Add(Me.optShape_0)
        Me.gp_Shape.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.gp_Shape.Location = New System.Drawing.Point(6, 150)
        Me.gp_Shape.Name = "gp_Shape"
        Me.gp_Shape.Size = New System.Drawing.Size(348, 108)
        Me.gp_Shape.TabIndex = 23
        Me.gp_Shape.TabStop = False
        '
        'optShape_9
        '
        Me.optShape_9.AutoSize = True
        Me.optShape_9.Location = New System.Drawing.Point(258, 59)
        Me.optShape_9.Name = "optShape_9"
        Me.optShape_9.Size = New System.Drawing.Size(66, 17)
        Me.optShape_9.TabIndex = 7
        Me.optShape_9.TabStop = True
        Me.optShape_9.Text = "カクピタ"
        Me.optShape_9.UseVisualStyleBackColor = True
        '
        'optShape_8
        '
        Me.optShape_8.AutoSize = True
        Me.optShape_8.Location = New System.Drawing.Point(138, 84)
        Me.optShape_8.Name = "optShape_8"
        Me.optShape_8.Size = New System.Drawing.Size(148, 17)
        Me.optShape_8.TabIndex = 9
        Me.optShape_8.TabStop = True
        Me.optShape_8.Text = "防風板ﾌﾗｯﾄ(覆い付)"
        Me.optShape_8.UseVisualStyleBackColor = True
        '
        'optShape_7
        '
        Me.optShape_7.AutoSize = True
        Me.optShape_7.Location = New System.Drawing.Point(138, 59)
        Me.optShape_7.Name = "optShape_7"
        Me.optShape_7.Size = New System.Drawing.Size(117, 17)
        Me.optShape_7.TabIndex = 6
        Me.optShape_7.TabStop = True
        Me.optShape_7.Text = "ﾋﾟﾀﾝｺ(ｽﾘｯﾄ無)"
        Me.optShape_7.UseVisualStyleBackColor = True
        '
        'optShape_5
        '
        Me.optShape_5.AutoSize = True
        Me.optShape_5.Location = New System.Drawing.Point(258, 34)
        Me.optShape_5.Name = "optShape_5"
        Me.optShape_5.Size = New System.Drawing.Size(90, 17)
        Me.optShape_5.TabIndex = 4
        Me.optShape_5.TabStop = True
        Me.optShape_5.Text = "ﾍﾞﾝﾄｷｬｯﾌﾟ"
        Me.optShape_5.UseVisualStyleBackColor = True
        '
        'optShape_6
        '
        Me.optShape_6.AutoSize = True
        Me.optShape_6.Location = New System.Drawing.Point(159, 12)
        Me.optShape_6.Name = "optShape_6"
        Me.optShape_6.Size = New System.Drawing.Size(61, 17)
        Me.optShape_6.TabIndex = 321
        Me.optShape_6.Text = "ﾀﾞﾐｰ6"
        Me.optShape_6.UseVisualStyleBackColor = True
        Me.optShape_6.Visible = False
        '
        'optShape_4
        '
        Me.optShape_4.AutoSize = True
        Me.optShape_4.Location = New System.Drawing.Point(198, 34)
        Me.optShape_4.Name = "optShape_4"
        Me.optShape_4.Size = New System.Drawing.Size(53, 17)
        Me.optShape_4.TabIndex = 3
        Me.optShape_4.Text = "角形"
        Me.optShape_4.UseVisualStyleBackColor = True
        '
        'optShape_3
        '
        Me.optShape_3.AutoSize = True
        Me.optShape_3.Location = New System.Drawing.Point(20, 84)
        Me.optShape_3.Name = "optShape_3"
        Me.optShape_3.Size = New System.Drawing.Size(98, 17)
        Me.optShape_3.TabIndex = 8
        Me.optShape_3.TabStop = True
        Me.optShape_3.Text = "防風板ﾌﾗｯﾄ"
        Me.optShape_3.UseVisualStyleBackColor = True
        '
        'optShape_2
        '
        Me.optShape_2.AutoSize = True
        Me.optShape_2.Location = New System.Drawing.Point(20, 59)
        Me.optShape_2.Name = "optShape_2"
        Me.optShape_2.Size = New System.Drawing.Size(117, 17)
        Me.optShape_2.TabIndex = 5
        Me.optShape_2.TabStop = True
        Me.optShape_2.Text = "ﾋﾟﾀﾝｺ(ｽﾘｯﾄ有)"
        Me.optShape_2.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(9, 15)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(49, 13)
        Me.Label7.TabIndex = 315
        Me.Label7.Text = "●形状"
        '
        'optShape_1
        '
        Me.optShape_1.AutoSize = True
        Me.optShape_1.Location = New System.Drawing.Point(138, 34)
        Me.optShape_1.Name = "optShape_1"
        Me.optShape_1.Size = New System.Drawing.Size(53, 17)
        Me.optShape_1.TabIndex = 2
        Me.optShape_1.TabStop = True
        Me.optShape_1.Text = "丸形"
        Me.optShape_1.UseVisualStyleBackColor = True
        '
        'optShape_0
        '
        Me.optShape_0.AutoSize = True
        Me.optShape_0.Location = New System.Drawing.Point(20, 34)
        Me.optShape_0.Name = "optShape_0"
        Me.optShape_0.Size = New System.Drawing.Size(91, 17)
        Me.optShape_0.TabIndex = 1
        Me.optShape_0.TabStop = True
        Me.optShape_0.Text = "標準(深形)"
        Me.optShape_0.UseVisualStyleBackColor = True
        '
        'gp_Zai
        '
        Me.gp_Zai.Controls.Add(Me.Label6)
        Me.gp_Zai.Controls.Add(Me.optZai_1)
        Me.gp_Zai.Controls.Add(Me.optZai_0)
        Me.gp_Zai.Location = New System.Drawing.Point(6, 83)
        Me.gp_Zai.Name = "gp_Zai"
        Me.gp_Zai.Size = New System.Drawing.Size(348, 67)
        Me.gp_Zai.TabIndex = 22
        Me.gp_Zai.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(9, 15)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(49, 13)
        Me.Label6.TabIndex = 315
        Me.Label6.Text = "●材質"
        '
        'optZai_1
        '
        Me.optZai_1.AutoSize = True
        Me.optZai_1.Location = New System.Drawing.Point(170, 39)
        Me.optZai_1.Name = "optZai_1"
        Me.optZai_1.Size = New System.Drawing.Size(68, 17)
        Me.optZai_1.TabIndex = 2
        Me.optZai_1.TabStop = True
        Me.optZai_1.Text = "ｽﾃﾝﾚｽ"
        Me.optZai_1.UseVisualStyleBackColor = True
        '
        'optZai_0
        '
        Me.optZai_0.AutoSize = True
        Me.optZai_0.Location = New System.Drawing.Point(20, 39)
        Me.optZai_0.Name = "optZai_0"
        Me.optZai_0.Size = New System.Drawing.Size(125, 17)
        Me.optZai_0.TabIndex = 1
        Me.optZai_0.TabStop = True
        Me.optZai_0.Text = "標準(ｱﾙﾐ・鋼板)"
        Me.optZai_0.UseVisualStyleBackColor = True
        '
        'gp_FD
        '
        Me.gp_FD.Controls.Add(Me.lblStatic2_21)
        Me.gp_FD.Controls.Add(Me.Label10)
        Me.gp_FD.Controls.Add(Me.optFD_1)
        Me.gp_FD.Controls.Add(Me.optFD_0)
        Me.gp_FD.Location = New System.Drawing.Point(6, 17)
        Me.gp_FD.Name = "gp_FD"
        Me.gp_FD.Size = New System.Drawing.Size(348, 67)
        Me.gp_FD.TabIndex = 21
        Me.gp_FD.TabStop = False
        '
        'lblStatic2_21
        '
        Me.lblStatic2_21.AutoSize = True
        Me.lblStatic2_21.BackColor = System.Drawing.Color.Transparent
        Me.lblStatic2_21.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblStatic2_21.Font = New System.Drawing.Font("MS UI Gothic", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lblStatic2_21.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatic2_21.Location = New System.Drawing.Point(147, 17)
        Me.lblStatic2_21.Name = "lblStatic2_21"
        Me.lblStatic2_21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblStatic2_21.Size = New System.Drawing.Size(140, 13)
        Me.lblStatic2_21.TabIndex = 316
        Me.lblStatic2_21.Text = "※Q-hiﾌｧﾝ設定と連動"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(9, 15)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(119, 13)
        Me.Label10.TabIndex = 315
        Me.Label10.Text = "●ファイヤーダンパー"
        '
        'optFD_1
        '
        Me.optFD_1.AutoSize = True
        Me.optFD_1.Location = New System.Drawing.Point(170, 39)
        Me.optFD_1.Name = "optFD_1"
        Me.optFD_1.Size = New System.Drawing.Size(63, 17)
        Me.optFD_1.TabIndex = 2
        Me.optFD_1.TabStop = True
        Me.optFD_1.Text = "FDあり"
        Me.optFD_1.UseVisualStyleBackColor = True
        '
        'optFD_0
        '
        Me.optFD_0.AutoSize = True
        Me.optFD_0.Location = New System.Drawing.Point(20, 39)
        Me.optFD_0.Name = "optFD_0"
        Me.optFD_0.Size = New System.Drawing.Size(64, 17)
        Me.optFD_0.TabIndex = 1
        Me.optFD_0.TabStop = True
        Me.optFD_0.Text = "FDなし"
        Me.optFD_0.UseVisualStyleBackColor = True
        '
        'tabSyurui
        '
        Me.tabSyurui.Controls.Add(Me.TabPage1)
        Me.tabSyurui.Controls.Add(Me.TabPage2)
        Me.tabSyurui.Controls.Add(Me.TabPage3)
        Me.tabSyurui.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabSyurui.Location = New System.Drawing.Point(3, 33)
        Me.tabSyurui.Name = "tabSyurui"
        Me.tabSyurui.Padding = New System.Drawing.Point(6, 10)
        Me.tabSyurui.SelectedIndex = 0
        Me.tabSyurui.Size = New System.Drawing.Size(886, 174)
        Me.tabSyurui.TabIndex = 11
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Transparent
        Me.TabPage1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage1.Controls.Add(Me.panPlan_1)
        Me.TabPage1.Font = New System.Drawing.Font("ＭＳ ゴシック", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabPage1.Location = New System.Drawing.Point(4, 36)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(878, 134)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "　　第一種換気　　"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'panPlan_1
        '
        Me.panPlan_1.BackgroundImage = My.Resources.Resources.BackBaigeLight
        Me.panPlan_1.Controls.Add(Me.grpPlan_1)
        Me.panPlan_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panPlan_1.Location = New System.Drawing.Point(0, 0)
        Me.panPlan_1.Name = "panPlan_1"
        Me.panPlan_1.Size = New System.Drawing.Size(874, 130)
        Me.panPlan_1.TabIndex = 0
        '
        'grpPlan_1
        '
        Me.grpPlan_1.BackColor = System.Drawing.Color.LightSkyBlue
        Me.grpPlan_1.Controls.Add(Me.cmdPlan_16)
        Me.grpPlan_1.Controls.Add(Me.cmdPlan_13)
        Me.grpPlan_1.Controls.Add(Me.cmdPlan_15)
        Me.grpPlan_1.Controls.Add(Me.cmdPlan_12)
        Me.grpPlan_1.Controls.Add(Me.cmdPlan_14)
        Me.grpPlan_1.Controls.Add(Me.cmdPlan_11)
        Me.grpPlan_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpPlan_1.Location = New System.Drawing.Point(20, 3)
        Me.grpPlan_1.Name = "grpPlan_1"
        Me.grpPlan_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpPlan_1.Size = New System.Drawing.Size(813, 123)
        Me.grpPlan_1.TabIndex = 271
        Me.grpPlan_1.TabStop = False
        '
        'cmdPlan_16
        '
        Me.cmdPlan_16.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmdPlan_16.Location = New System.Drawing.Point(544, 65)
        Me.cmdPlan_16.Name = "cmdPlan_16"
        Me.cmdPlan_16.Size = New System.Drawing.Size(231, 40)
        Me.cmdPlan_16.TabIndex = 5
        Me.cmdPlan_16.Text = "Ｑ-ｈｉ ＋ ｾﾝｻｰ24システム"
        Me.cmdPlan_16.UseVisualStyleBackColor = False
        '
        'cmdPlan_13
        '
        Me.cmdPlan_13.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmdPlan_13.Location = New System.Drawing.Point(544, 14)
        Me.cmdPlan_13.Name = "cmdPlan_13"
        Me.cmdPlan_13.Size = New System.Drawing.Size(231, 40)
        Me.cmdPlan_13.TabIndex = 2
        Me.cmdPlan_13.Text = "ｾﾝｻｰ24システム"
        Me.cmdPlan_13.UseVisualStyleBackColor = False
        '
        'cmdPlan_15
        '
        Me.cmdPlan_15.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmdPlan_15.Location = New System.Drawing.Point(295, 65)
        Me.cmdPlan_15.Name = "cmdPlan_15"
        Me.cmdPlan_15.Size = New System.Drawing.Size(231, 40)
        Me.cmdPlan_15.TabIndex = 4
        Me.cmdPlan_15.Text = "Ｑ-ｈｉ ＋ ﾊﾟｲﾌﾟﾌｧﾝ24システム"
        Me.cmdPlan_15.UseVisualStyleBackColor = False
        '
        'cmdPlan_12
        '
        Me.cmdPlan_12.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmdPlan_12.Location = New System.Drawing.Point(295, 14)
        Me.cmdPlan_12.Name = "cmdPlan_12"
        Me.cmdPlan_12.Size = New System.Drawing.Size(231, 40)
        Me.cmdPlan_12.TabIndex = 1
        Me.cmdPlan_12.Text = "ﾊﾟｲﾌﾟﾌｧﾝ24システム"
        Me.cmdPlan_12.UseVisualStyleBackColor = False
        '
        'cmdPlan_14
        '
        Me.cmdPlan_14.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmdPlan_14.Location = New System.Drawing.Point(38, 65)
        Me.cmdPlan_14.Name = "cmdPlan_14"
        Me.cmdPlan_14.Size = New System.Drawing.Size(231, 40)
        Me.cmdPlan_14.TabIndex = 3
        Me.cmdPlan_14.Text = "Ｑ－ｈｉ（熱交ﾀｲﾌﾟ）システム"
        Me.cmdPlan_14.UseVisualStyleBackColor = False
        '
        'cmdPlan_11
        '
        Me.cmdPlan_11.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmdPlan_11.Location = New System.Drawing.Point(38, 14)
        Me.cmdPlan_11.Name = "cmdPlan_11"
        Me.cmdPlan_11.Size = New System.Drawing.Size(231, 40)
        Me.cmdPlan_11.TabIndex = 0
        Me.cmdPlan_11.Text = "Ｑ－ｈｉシステム"
        Me.cmdPlan_11.UseVisualStyleBackColor = False
        '
        'TabPage2
        '
        Me.TabPage2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage2.Controls.Add(Me.panPlan_2)
        Me.TabPage2.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabPage2.Location = New System.Drawing.Point(4, 36)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(878, 134)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "　　第三種換気　　"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'panPlan_2
        '
        Me.panPlan_2.BackgroundImage = My.Resources.Resources.BackBaigeLight
        Me.panPlan_2.Controls.Add(Me.grpPlan_2)
        Me.panPlan_2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panPlan_2.Location = New System.Drawing.Point(0, 0)
        Me.panPlan_2.Name = "panPlan_2"
        Me.panPlan_2.Size = New System.Drawing.Size(874, 130)
        Me.panPlan_2.TabIndex = 1
        '
        'grpPlan_2
        '
        Me.grpPlan_2.BackColor = System.Drawing.Color.LightSkyBlue
        Me.grpPlan_2.Controls.Add(Me.cmdPlan_26)
        Me.grpPlan_2.Controls.Add(Me.cmdPlan_23)
        Me.grpPlan_2.Controls.Add(Me.cmdPlan_25)
        Me.grpPlan_2.Controls.Add(Me.cmdPlan_22)
        Me.grpPlan_2.Controls.Add(Me.cmdPlan_24)
        Me.grpPlan_2.Controls.Add(Me.cmdPlan_21)
        Me.grpPlan_2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpPlan_2.Location = New System.Drawing.Point(20, 3)
        Me.grpPlan_2.Name = "grpPlan_2"
        Me.grpPlan_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpPlan_2.Size = New System.Drawing.Size(813, 123)
        Me.grpPlan_2.TabIndex = 271
        Me.grpPlan_2.TabStop = False
        '
        'cmdPlan_26
        '
        Me.cmdPlan_26.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmdPlan_26.Location = New System.Drawing.Point(544, 65)
        Me.cmdPlan_26.Name = "cmdPlan_26"
        Me.cmdPlan_26.Size = New System.Drawing.Size(231, 40)
        Me.cmdPlan_26.TabIndex = 5
        Me.cmdPlan_26.Text = "Ｑ-ｈｉ ＋ ｾﾝｻｰ24システム"
        Me.cmdPlan_26.UseVisualStyleBackColor = False
        '
        'cmdPlan_23
        '
        Me.cmdPlan_23.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmdPlan_23.Location = New System.Drawing.Point(544, 14)
        Me.cmdPlan_23.Name = "cmdPlan_23"
        Me.cmdPlan_23.Size = New System.Drawing.Size(231, 40)
        Me.cmdPlan_23.TabIndex = 2
        Me.cmdPlan_23.Text = "ｾﾝｻｰ24システム"
        Me.cmdPlan_23.UseVisualStyleBackColor = False
        '
        'cmdPlan_25
        '
        Me.cmdPlan_25.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmdPlan_25.Location = New System.Drawing.Point(295, 65)
        Me.cmdPlan_25.Name = "cmdPlan_25"
        Me.cmdPlan_25.Size = New System.Drawing.Size(231, 40)
        Me.cmdPlan_25.TabIndex = 4
        Me.cmdPlan_25.Text = "Ｑ-ｈｉ ＋ ﾊﾟｲﾌﾟﾌｧﾝ24システム"
        Me.cmdPlan_25.UseVisualStyleBackColor = False
        '
        'cmdPlan_22
        '
        Me.cmdPlan_22.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmdPlan_22.Location = New System.Drawing.Point(295, 14)
        Me.cmdPlan_22.Name = "cmdPlan_22"
        Me.cmdPlan_22.Size = New System.Drawing.Size(231, 40)
        Me.cmdPlan_22.TabIndex = 1
        Me.cmdPlan_22.Text = "ﾊﾟｲﾌﾟﾌｧﾝ24システム"
        Me.cmdPlan_22.UseVisualStyleBackColor = False
        '
        'cmdPlan_24
        '
        Me.cmdPlan_24.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmdPlan_24.Location = New System.Drawing.Point(38, 65)
        Me.cmdPlan_24.Name = "cmdPlan_24"
        Me.cmdPlan_24.Size = New System.Drawing.Size(231, 40)
        Me.cmdPlan_24.TabIndex = 3
        Me.cmdPlan_24.Text = "Ｑ－ｈｉ（熱交ﾀｲﾌﾟ）システム"
        Me.cmdPlan_24.UseVisualStyleBackColor = False
        '
        'cmdPlan_21
        '
        Me.cmdPlan_21.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmdPlan_21.Location = New System.Drawing.Point(38, 14)
        Me.cmdPlan_21.Name = "cmdPlan_21"
        Me.cmdPlan_21.Size = New System.Drawing.Size(231, 40)
        Me.cmdPlan_21.TabIndex = 0
        Me.cmdPlan_21.Text = "Ｑ－ｈｉシステム"
        Me.cmdPlan_21.UseVisualStyleBackColor = False
        '
        'TabPage3
        '
        Me.TabPage3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.TabPage3.Controls.Add(Me.panPlan_3)
        Me.TabPage3.Font = New System.Drawing.Font("MS UI Gothic", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.TabPage3.Location = New System.Drawing.Point(4, 36)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(878, 134)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "　　第一種 + 第三種換気　　"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'panPlan_3
        '
        Me.panPlan_3.BackgroundImage = My.Resources.Resources.BackBaigeLight
        Me.panPlan_3.Controls.Add(Me.grpPlan_3)
        Me.panPlan_3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panPlan_3.Location = New System.Drawing.Point(0, 0)
        Me.panPlan_3.Name = "panPlan_3"
        Me.panPlan_3.Size = New System.Drawing.Size(874, 130)
        Me.panPlan_3.TabIndex = 2
        '
        'grpPlan_3
        '
        Me.grpPlan_3.BackColor = System.Drawing.Color.LightSkyBlue
        Me.grpPlan_3.Controls.Add(Me.cmdPlan_36)
        Me.grpPlan_3.Controls.Add(Me.cmdPlan_33)
        Me.grpPlan_3.Controls.Add(Me.cmdPlan_35)
        Me.grpPlan_3.Controls.Add(Me.cmdPlan_32)
        Me.grpPlan_3.Controls.Add(Me.cmdPlan_34)
        Me.grpPlan_3.Controls.Add(Me.cmdPlan_31)
        Me.grpPlan_3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grpPlan_3.Location = New System.Drawing.Point(20, 3)
        Me.grpPlan_3.Name = "grpPlan_3"
        Me.grpPlan_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.grpPlan_3.Size = New System.Drawing.Size(813, 123)
        Me.grpPlan_3.TabIndex = 271
        Me.grpPlan_3.TabStop = False
        '
        'cmdPlan_36
        '
        Me.cmdPlan_36.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmdPlan_36.Location = New System.Drawing.Point(544, 65)
        Me.cmdPlan_36.Name = "cmdPlan_36"
        Me.cmdPlan_36.Size = New System.Drawing.Size(231, 40)
        Me.cmdPlan_36.TabIndex = 5
        Me.cmdPlan_36.Text = "Ｑ-ｈｉ ＋ ｾﾝｻｰ24システム"
        Me.cmdPlan_36.UseVisualStyleBackColor = False
        '
        'cmdPlan_33
        '
        Me.cmdPlan_33.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmdPlan_33.Location = New System.Drawing.Point(544, 14)
        Me.cmdPlan_33.Name = "cmdPlan_33"
        Me.cmdPlan_33.Size = New System.Drawing.Size(231, 40)
        Me.cmdPlan_33.TabIndex = 2
        Me.cmdPlan_33.Text = "ｾﾝｻｰ24システム"
        Me.cmdPlan_33.UseVisualStyleBackColor = False
        '
        'cmdPlan_35
        '
        Me.cmdPlan_35.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmdPlan_35.Location = New System.Drawing.Point(295, 65)
        Me.cmdPlan_35.Name = "cmdPlan_35"
        Me.cmdPlan_35.Size = New System.Drawing.Size(231, 40)
        Me.cmdPlan_35.TabIndex = 4
        Me.cmdPlan_35.Text = "Ｑ-ｈｉ ＋ ﾊﾟｲﾌﾟﾌｧﾝ24システム"
        Me.cmdPlan_35.UseVisualStyleBackColor = False
        '
        'cmdPlan_32
        '
        Me.cmdPlan_32.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmdPlan_32.Location = New System.Drawing.Point(295, 14)
        Me.cmdPlan_32.Name = "cmdPlan_32"
        Me.cmdPlan_32.Size = New System.Drawing.Size(231, 40)
        Me.cmdPlan_32.TabIndex = 1
        Me.cmdPlan_32.Text = "ﾊﾟｲﾌﾟﾌｧﾝ24システム"
        Me.cmdPlan_32.UseVisualStyleBackColor = False
        '
        'cmdPlan_34
        '
        Me.cmdPlan_34.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmdPlan_34.Location = New System.Drawing.Point(38, 65)
        Me.cmdPlan_34.Name = "cmdPlan_34"
        Me.cmdPlan_34.Size = New System.Drawing.Size(231, 40)
        Me.cmdPlan_34.TabIndex = 3
        Me.cmdPlan_34.Text = "Ｑ－ｈｉ（熱交ﾀｲﾌﾟ）システム"
        Me.cmdPlan_34.UseVisualStyleBackColor = False
        '
        'cmdPlan_31
        '
        Me.cmdPlan_31.BackColor = System.Drawing.Color.WhiteSmoke
        Me.cmdPlan_31.Location = New System.Drawing.Point(38, 14)
        Me.cmdPlan_31.Name = "cmdPlan_31"
        Me.cmdPlan_31.Size = New System.Drawing.Size(231, 40)
        Me.cmdPlan_31.TabIndex = 0
        Me.cmdPlan_31.Text = "Ｑ－ｈｉシステム"
        Me.cmdPlan_31.UseVisualStyleBackColor = False
        '
        'panSiyou
        '
        Me.panSiyou.BackgroundImage = My.Resources.Resources.BackStoneLight
        Me.panSiyou.Controls.Add(Me.lstSiyou)
        Me.panSiyou.Controls.Add(Me.Label1)
        Me.panSiyou.Controls.Add(Me.cboSiyou)
        Me.panSiyou.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panSiyou.Location = New System.Drawing.Point(3, 3)
        Me.panSiyou.Name = "panSiyou"
        Me.panSiyou.Size = New System.Drawing.Size(886, 24)
        Me.panSiyou.TabIndex = 14
        '
        'lstSiyou
        '
        Me.lstSiyou.FormattingEnabled = True
        Me.lstSiyou.ItemHeight = 12
        Me.lstSiyou.Location = New System.Drawing.Point(630, 6)
        Me.lstSiyou.Name = "lstSiyou"
        Me.lstSiyou.Size = New System.Drawing.Size(20, 4)
        Me.lstSiyou.TabIndex = 4
        Me.lstSiyou.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Location = New System.Drawing.Point(10, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 12)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "仕様："
        '
        'cboSiyou
        '
        Me.cboSiyou.FormattingEnabled = True
        Me.cboSiyou.Location = New System.Drawing.Point(51, 3)
        Me.cboSiyou.Name = "cboSiyou"
        Me.cboSiyou.Size = New System.Drawing.Size(305, 20)
        Me.cboSiyou.TabIndex = 2
        '
        'frmPlanSet
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(892, 686)
        Me.Controls.Add(Me.panPlanDown)
        Me.Controls.Add(Me.tblLayPlan)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPlanSet"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "プラン設定"
        Me.panPlanDown.ResumeLayout(False)
        Me.panPlanDown.PerformLayout()
        Me.tblLayPlan.ResumeLayout(False)
        Me.panImage_Out.ResumeLayout(False)
        Me.panImage_In.ResumeLayout(False)
        CType(Me.leadPlan, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panKiki_Out.ResumeLayout(False)
        Me.panKiki_In.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.fra_Iro.ResumeLayout(False)
        Me.fra_Iro.PerformLayout()
        Me.fra_VB.ResumeLayout(False)
        Me.fra_VB.PerformLayout()
        Me.fra_In.ResumeLayout(False)
        Me.fra_In.PerformLayout()
        Me.gpIn_HiLo.ResumeLayout(False)
        Me.gpIn_HiLo.PerformLayout()
        Me.fra_Qhi.ResumeLayout(False)
        Me.fra_Qhi.PerformLayout()
        Me.gpQhi_Shape.ResumeLayout(False)
        Me.gpQhi_Shape.PerformLayout()
        Me.gpQhi_Zai.ResumeLayout(False)
        Me.gpQhi_Zai.PerformLayout()
        Me.gpQhi_FD.ResumeLayout(False)
        Me.gpQhi_FD.PerformLayout()
        Me.gpQhi_HiLo.ResumeLayout(False)
        Me.gpQhi_HiLo.PerformLayout()
        Me.fra_HiLo.ResumeLayout(False)
        Me.fra_HiLo.PerformLayout()
        Me.fra_Hood.ResumeLayout(False)
        Me.fra_Hood.PerformLayout()
        Me.gp_Ami.ResumeLayout(False)
        Me.gp_Ami.PerformLayout()
        Me.fra_Ami.ResumeLayout(False)
        Me.fra_Ami.PerformLayout()
        Me.fra_Garari.ResumeLayout(False)
        Me.fra_Garari.PerformLayout()
        Me.gp_Use.ResumeLayout(False)
        Me.gp_Use.PerformLayout()
        Me.gp_Shape.ResumeLayout(False)
        Me.gp_Shape.PerformLayout()
        Me.gp_Zai.ResumeLayout(False)
        Me.gp_Zai.PerformLayout()
        Me.gp_FD.ResumeLayout(False)
        Me.gp_FD.PerformLayout()
        Me.tabSyurui.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.panPlan_1.ResumeLayout(False)
        Me.grpPlan_1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.panPlan_2.ResumeLayout(False)
        Me.grpPlan_2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.panPlan_3.ResumeLayout(False)
        Me.grpPlan_3.ResumeLayout(False)
        Me.panSiyou.ResumeLayout(False)
        Me.panSiyou.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
