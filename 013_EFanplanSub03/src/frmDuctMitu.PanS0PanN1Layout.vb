Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Friend Class frmDuctMitu
    Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナによって生成されたコード "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart8()
        Me.Pan_N0.Controls.Add(Me.lstN2_ID_7)
        Me.Pan_N0.Controls.Add(Me.lstN2_ID_0)
        Me.Pan_N0.Controls.Add(Me.lstN3_0)
        Me.Pan_N0.Controls.Add(Me.lstN3_1)
        Me.Pan_N0.Controls.Add(Me.lstN3_2)
        Me.Pan_N0.Controls.Add(Me.lstN3_ID_0)
        Me.Pan_N0.Controls.Add(Me.lstN3_ID_1)
        Me.Pan_N0.Controls.Add(Me.lstN3_ID_2)
        Me.Pan_N0.Controls.Add(Me.lstN3_ID_3)
        Me.Pan_N0.Controls.Add(Me.lstN3_ID_4)
        Me.Pan_N0.Controls.Add(Me.lstN3_ID_5)
        Me.Pan_N0.Controls.Add(Me.lstN3_ID_6)
        Me.Pan_N0.Controls.Add(Me.lstN3_ID_7)
        Me.Pan_N0.Controls.Add(Me.lstN4_0)
        Me.Pan_N0.Controls.Add(Me.lstN4_1)
        Me.Pan_N0.Controls.Add(Me.lstN4_2)
        Me.Pan_N0.Controls.Add(Me.lstN4_ID_0)
        Me.Pan_N0.Location = New System.Drawing.Point(779, 22)
        Me.Pan_N0.Name = "Pan_N0"
        Me.Pan_N0.Size = New System.Drawing.Size(471, 539)
        Me.Pan_N0.TabIndex = 668
        Me.Pan_N0.Visible = False
        '
        'Pan_S0
        '
        Me.Pan_S0.Controls.Add(Me.lstS15_ID_0)
        Me.Pan_S0.Controls.Add(Me.lstS15_ID_7)
        Me.Pan_S0.Controls.Add(Me.lstS14_ID_7)
        Me.Pan_S0.Controls.Add(Me.lstS13_ID_7)
        Me.Pan_S0.Controls.Add(Me.lstS14_ID_6)
        Me.Pan_S0.Controls.Add(Me.lstS12_ID_7)
        Me.Pan_S0.Controls.Add(Me.lstS13_7)
        Me.Pan_S0.Controls.Add(Me.lstS12_7)
        Me.Pan_S0.Controls.Add(Me.lstS13_6)
        Me.Pan_S0.Controls.Add(Me.lstS5_ID_7)
        Me.Pan_S0.Controls.Add(Me.lstS13_5)
        Me.Pan_S0.Controls.Add(Me.lstS12_6)
        Me.Pan_S0.Controls.Add(Me.lstS13_4)
        Me.Pan_S0.Controls.Add(Me.lstS6_ID_7)
        Me.Pan_S0.Controls.Add(Me.lstS13_3)
        Me.Pan_S0.Controls.Add(Me.lstS12_5)
        Me.Pan_S0.Controls.Add(Me.lstS13_2)
        Me.Pan_S0.Controls.Add(Me.lstS5_ID_6)
        Me.Pan_S0.Controls.Add(Me.lstS13_1)
        Me.Pan_S0.Controls.Add(Me.lstS12_4)
        Me.Pan_S0.Controls.Add(Me.lstS13_0)
        Me.Pan_S0.Controls.Add(Me.lstS13_ID_0)
        Me.Pan_S0.Controls.Add(Me.lstS12_3)
        Me.Pan_S0.Controls.Add(Me.lstS7_ID_3)
        Me.Pan_S0.Controls.Add(Me.lstS12_2)
        Me.Pan_S0.Controls.Add(Me.lstS5_ID_5)
        Me.Pan_S0.Controls.Add(Me.lstS12_1)
        Me.Pan_S0.Controls.Add(Me.lstS6_ID_6)
        Me.Pan_S0.Controls.Add(Me.lstS12_0)
        Me.Pan_S0.Controls.Add(Me.lstS5_ID_4)
        Me.Pan_S0.Controls.Add(Me.lstS10_7)
        Me.Pan_S0.Controls.Add(Me.lstS11_7)
        Me.Pan_S0.Controls.Add(Me.lstS10_6)
        Me.Pan_S0.Controls.Add(Me.lstS11_6)
        Me.Pan_S0.Controls.Add(Me.lstS10_5)
        Me.Pan_S0.Controls.Add(Me.lstS7_ID_7)
        Me.Pan_S0.Controls.Add(Me.lstS10_4)
        Me.Pan_S0.Controls.Add(Me.lstS11_5)
        Me.Pan_S0.Controls.Add(Me.lstS10_3)
        Me.Pan_S0.Controls.Add(Me.lstS5_ID_3)
        Me.Pan_S0.Controls.Add(Me.lstS10_2)
        Me.Pan_S0.Controls.Add(Me.lstS11_4)
        Me.Pan_S0.Controls.Add(Me.lstS10_1)
        Me.Pan_S0.Controls.Add(Me.lstS6_ID_5)
        Me.Pan_S0.Controls.Add(Me.lstS10_0)
        Me.Pan_S0.Controls.Add(Me.lstS11_3)
        Me.Pan_S0.Controls.Add(Me.lstS9_6)
        Me.Pan_S0.Controls.Add(Me.lstS9_7)
        Me.Pan_S0.Controls.Add(Me.lstS9_4)
        Me.Pan_S0.Controls.Add(Me.lstS5_ID_2)
        Me.Pan_S0.Controls.Add(Me.lstS11_2)
        Me.Pan_S0.Controls.Add(Me.lstS9_5)
        Me.Pan_S0.Controls.Add(Me.lstS5_ID_1)
        Me.Pan_S0.Controls.Add(Me.lstS11_1)
        Me.Pan_S0.Controls.Add(Me.lstS9_3)
        Me.Pan_S0.Controls.Add(Me.lstS8_ID_7)
        Me.Pan_S0.Controls.Add(Me.lstS9_2)
        Me.Pan_S0.Controls.Add(Me.lstS11_0)
        Me.Pan_S0.Controls.Add(Me.lstS9_1)
        Me.Pan_S0.Controls.Add(Me.lstS5_ID_0)
        Me.Pan_S0.Controls.Add(Me.lstS9_0)
        Me.Pan_S0.Controls.Add(Me.lstS6_ID_4)
        Me.Pan_S0.Controls.Add(Me.lstS7_ID_6)
        Me.Pan_S0.Controls.Add(Me.lstS3_ID_7)
        Me.Pan_S0.Controls.Add(Me.lstS4_ID_7)
        Me.Pan_S0.Controls.Add(Me.lstS3_ID_6)
        Me.Pan_S0.Controls.Add(Me.lstS6_ID_3)
        Me.Pan_S0.Controls.Add(Me.lstS3_ID_5)
        Me.Pan_S0.Controls.Add(Me.lstS4_ID_6)
        Me.Pan_S0.Controls.Add(Me.lstS3_ID_4)
        Me.Pan_S0.Controls.Add(Me.lstS9_ID_7)
        Me.Pan_S0.Controls.Add(Me.lstS3_ID_3)
        Me.Pan_S0.Controls.Add(Me.lstS4_ID_5)
        Me.Pan_S0.Controls.Add(Me.lstS3_ID_2)
        Me.Pan_S0.Controls.Add(Me.lstS6_ID_2)
        Me.Pan_S0.Controls.Add(Me.lstS3_ID_1)
        Me.Pan_S0.Controls.Add(Me.lstS4_ID_4)
        Me.Pan_S0.Controls.Add(Me.lstS3_ID_0)
        Me.Pan_S0.Controls.Add(Me.lstS7_ID_5)
        Me.Pan_S0.Controls.Add(Me.lstS2_ID_7)
        Me.Pan_S0.Controls.Add(Me.lstS4_ID_3)
        Me.Pan_S0.Controls.Add(Me.lstS2_ID_6)
        Me.Pan_S0.Controls.Add(Me.lstS6_ID_1)
        Me.Pan_S0.Controls.Add(Me.lstS2_ID_5)
        Me.Pan_S0.Controls.Add(Me.lstS4_ID_2)
        Me.Pan_S0.Controls.Add(Me.lstS2_ID_4)
        Me.Pan_S0.Controls.Add(Me.lstS8_7)
        Me.Pan_S0.Controls.Add(Me.lstS8_ID_6)
        Me.Pan_S0.Controls.Add(Me.lstS8_6)
        Me.Pan_S0.Controls.Add(Me.lstS2_ID_3)
        Me.Pan_S0.Controls.Add(Me.lstS8_5)
        Me.Pan_S0.Controls.Add(Me.lstS4_ID_1)
        Me.Pan_S0.Controls.Add(Me.lstS8_4)
        Me.Pan_S0.Controls.Add(Me.lstS2_ID_2)
        Me.Pan_S0.Controls.Add(Me.lstS8_3)
        Me.Pan_S0.Controls.Add(Me.lstS6_ID_0)
        Me.Pan_S0.Controls.Add(Me.lstS8_2)
        Me.Pan_S0.Controls.Add(Me.lstS2_ID_1)
        Me.Pan_S0.Controls.Add(Me.lstS8_1)
        Me.Pan_S0.Controls.Add(Me.lstS4_ID_0)
        Me.Pan_S0.Controls.Add(Me.lstS8_0)
        Me.Pan_S0.Controls.Add(Me.lstS2_ID_0)
        Me.Pan_S0.Controls.Add(Me.lstS7_ID_4)
        Me.Pan_S0.Controls.Add(Me.lstS7_7)
        Me.Pan_S0.Controls.Add(Me.lstS10_ID_7)
        Me.Pan_S0.Controls.Add(Me.lstS7_6)
        Me.Pan_S0.Controls.Add(Me.lstS8_ID_5)
        Me.Pan_S0.Controls.Add(Me.lstS7_5)
        Me.Pan_S0.Controls.Add(Me.lstS7_ID_2)
        Me.Pan_S0.Controls.Add(Me.lstS7_4)
        Me.Pan_S0.Controls.Add(Me.lstS9_ID_6)
        Me.Pan_S0.Controls.Add(Me.lstS7_3)
        Me.Pan_S0.Controls.Add(Me.lstS7_ID_1)
        Me.Pan_S0.Controls.Add(Me.lstS7_2)
        Me.Pan_S0.Controls.Add(Me.lstS8_ID_4)
        Me.Pan_S0.Controls.Add(Me.lstS7_1)
        Me.Pan_S0.Controls.Add(Me.lstS7_ID_0)
        Me.Pan_S0.Controls.Add(Me.lstS7_0)
        Me.Pan_S0.Controls.Add(Me.lstS11_ID_7)
        Me.Pan_S0.Controls.Add(Me.lstS6_6)
        Me.Pan_S0.Controls.Add(Me.lstS8_ID_3)
        Me.Pan_S0.Controls.Add(Me.lstS6_5)
        Me.Pan_S0.Controls.Add(Me.lstS9_ID_5)
        Me.Pan_S0.Controls.Add(Me.lstS6_4)
        Me.Pan_S0.Controls.Add(Me.lstS8_ID_2)
        Me.Pan_S0.Controls.Add(Me.lstS6_3)
        Me.Pan_S0.Controls.Add(Me.lstS10_ID_6)
        Me.Pan_S0.Controls.Add(Me.lstS6_2)
        Me.Pan_S0.Controls.Add(Me.lstS8_ID_1)
        Me.Pan_S0.Controls.Add(Me.lstS6_1)
        Me.Pan_S0.Controls.Add(Me.lstS9_ID_4)
        Me.Pan_S0.Controls.Add(Me.lstS6_0)
        Me.Pan_S0.Controls.Add(Me.lstS8_ID_0)
        Me.Pan_S0.Controls.Add(Me.lstS14_ID_0)
        Me.Pan_S0.Controls.Add(Me.lstS9_ID_3)
        Me.Pan_S0.Controls.Add(Me.lstS1_2)
        Me.Pan_S0.Controls.Add(Me.lstS10_ID_5)
        Me.Pan_S0.Controls.Add(Me.lstS9_ID_2)
        Me.Pan_S0.Controls.Add(Me.lstS11_ID_6)
        Me.Pan_S0.Controls.Add(Me.lstS9_ID_1)
        Me.Pan_S0.Controls.Add(Me.lstS9_ID_0)
        Me.Pan_S0.Controls.Add(Me.lstS10_ID_4)
        Me.Pan_S0.Controls.Add(Me.lstS6_7)
        Me.Pan_S0.Controls.Add(Me.lstS13_ID_6)
        Me.Pan_S0.Controls.Add(Me.lstS10_ID_3)
        Me.Pan_S0.Controls.Add(Me.lstS11_ID_5)
        Me.Pan_S0.Controls.Add(Me.lstS10_ID_2)
        Me.Pan_S0.Controls.Add(Me.lstS14_ID_5)
        Me.Pan_S0.Controls.Add(Me.lstS10_ID_1)
        Me.Pan_S0.Controls.Add(Me.lstS5_6)
        Me.Pan_S0.Controls.Add(Me.lstS5_7)
        Me.Pan_S0.Controls.Add(Me.lstS5_5)
        Me.Pan_S0.Controls.Add(Me.lstS11_ID_4)
        Me.Pan_S0.Controls.Add(Me.lstS5_4)
        Me.Pan_S0.Controls.Add(Me.lstS10_ID_0)
        Me.Pan_S0.Controls.Add(Me.lstS5_3)
        Me.Pan_S0.Controls.Add(Me.lstS13_ID_5)
        Me.Pan_S0.Controls.Add(Me.lstS5_2)
        Me.Pan_S0.Controls.Add(Me.lstS11_ID_3)
        Me.Pan_S0.Controls.Add(Me.lstS5_1)
        Me.Pan_S0.Controls.Add(Me.lstS1_0)
        Me.Pan_S0.Controls.Add(Me.lstS5_0)
        Me.Pan_S0.Controls.Add(Me.lstS15_ID_1)
        Me.Pan_S0.Controls.Add(Me.lstS4_6)
        Me.Pan_S0.Controls.Add(Me.lstS4_7)
        Me.Pan_S0.Controls.Add(Me.lstS4_5)
        Me.Pan_S0.Controls.Add(Me.lstS11_ID_2)
        Me.Pan_S0.Controls.Add(Me.lstS4_4)
        Me.Pan_S0.Controls.Add(Me.lstS13_ID_4)
        Me.Pan_S0.Controls.Add(Me.lstS4_3)
        Me.Pan_S0.Controls.Add(Me.lstS11_ID_1)
        Me.Pan_S0.Controls.Add(Me.lstS4_2)
        Me.Pan_S0.Controls.Add(Me.lstS15_ID_2)
        Me.Pan_S0.Controls.Add(Me.lstS4_1)
        Me.Pan_S0.Controls.Add(Me.lstS4_0)
        Me.Pan_S0.Controls.Add(Me.lstS11_ID_0)
        Me.Pan_S0.Controls.Add(Me.lstS12_ID_5)
        Me.Pan_S0.Controls.Add(Me.lstS13_ID_3)
        Me.Pan_S0.Controls.Add(Me.lstS14_ID_4)
        Me.Pan_S0.Controls.Add(Me.lstS13_ID_2)
        Me.Pan_S0.Controls.Add(Me.lstS1_4)
        Me.Pan_S0.Controls.Add(Me.lstS1_3)
        Me.Pan_S0.Controls.Add(Me.lstS15_ID_3)
        Me.Pan_S0.Controls.Add(Me.lstS1_6)
        Me.Pan_S0.Controls.Add(Me.lstS1_5)
        Me.Pan_S0.Controls.Add(Me.lstS12_ID_0)
        Me.Pan_S0.Controls.Add(Me.lstS13_ID_1)
        Me.Pan_S0.Controls.Add(Me.lstS12_ID_6)
        Me.Pan_S0.Controls.Add(Me.lstS15_ID_4)
        Me.Pan_S0.Controls.Add(Me.lstS12_ID_3)
        Me.Pan_S0.Controls.Add(Me.lstS14_ID_3)
        Me.Pan_S0.Controls.Add(Me.lstS15_ID_5)
        Me.Pan_S0.Controls.Add(Me.lstS15_ID_6)
        Me.Pan_S0.Controls.Add(Me.lstS12_ID_1)
        Me.Pan_S0.Controls.Add(Me.lstS14_ID_2)
        Me.Pan_S0.Controls.Add(Me.lstS12_ID_4)
        Me.Pan_S0.Controls.Add(Me.lstS12_ID_2)
        Me.Pan_S0.Controls.Add(Me.lstS14_ID_1)
        Me.Pan_S0.Controls.Add(Me.lstS1_1)
        Me.Pan_S0.Controls.Add(Me.lstS3_7)
        Me.Pan_S0.Controls.Add(Me.lstS14_7)
        Me.Pan_S0.Controls.Add(Me.lstS3_6)
        Me.Pan_S0.Controls.Add(Me.lstS0_0)
        Me.Pan_S0.Controls.Add(Me.lstS3_5)
        Me.Pan_S0.Controls.Add(Me.lstS14_6)
        Me.Pan_S0.Controls.Add(Me.lstS3_4)
        Me.Pan_S0.Controls.Add(Me.lstS15_7)
        Me.Pan_S0.Controls.Add(Me.lstS3_3)
        Me.Pan_S0.Controls.Add(Me.lstS14_5)
        Me.Pan_S0.Controls.Add(Me.lstS3_2)
        Me.Pan_S0.Controls.Add(Me.lstS0_1)
        Me.Pan_S0.Controls.Add(Me.lstS3_1)
        Me.Pan_S0.Controls.Add(Me.lstS14_4)
        Me.Pan_S0.Controls.Add(Me.lstS3_0)
        Me.Pan_S0.Controls.Add(Me.lstS15_6)
        Me.Pan_S0.Controls.Add(Me.lstS2_7)
        Me.Pan_S0.Controls.Add(Me.lstS14_3)
        Me.Pan_S0.Controls.Add(Me.lstS0_2)
        Me.Pan_S0.Controls.Add(Me.lstS14_2)
        Me.Pan_S0.Controls.Add(Me.lstS15_5)
        Me.Pan_S0.Controls.Add(Me.lstS14_1)
        Me.Pan_S0.Controls.Add(Me.lstS15_0)
        Me.Pan_S0.Controls.Add(Me.lstS14_0)
        Me.Pan_S0.Controls.Add(Me.lstS15_4)
        Me.Pan_S0.Controls.Add(Me.lstS15_1)
        Me.Pan_S0.Controls.Add(Me.lstS15_3)
        Me.Pan_S0.Controls.Add(Me.lstS15_2)
        Me.Pan_S0.Controls.Add(Me.lstS2_0)
        Me.Pan_S0.Controls.Add(Me.lstS2_1)
        Me.Pan_S0.Controls.Add(Me.lstS2_2)
        Me.Pan_S0.Controls.Add(Me.lstS2_3)
        Me.Pan_S0.Controls.Add(Me.lstS2_4)
        Me.Pan_S0.Controls.Add(Me.lstS2_5)
        Me.Pan_S0.Controls.Add(Me.lstS2_6)
        Me.Pan_S0.Controls.Add(Me.lstS0_6)
        Me.Pan_S0.Controls.Add(Me.lstS0_4)
        Me.Pan_S0.Controls.Add(Me.lstS0_5)
        Me.Pan_S0.Controls.Add(Me.lstS0_7)
        Me.Pan_S0.Controls.Add(Me.lstS0_3)
        Me.Pan_S0.Controls.Add(Me.lstS1_7)
        Me.Pan_S0.Controls.Add(Me.lstS0_ID_1)
        Me.Pan_S0.Controls.Add(Me.lstS0_ID_2)
        Me.Pan_S0.Controls.Add(Me.lstS0_ID_3)
        Me.Pan_S0.Controls.Add(Me.lstS0_ID_4)
        Me.Pan_S0.Controls.Add(Me.lstS0_ID_5)
        Me.Pan_S0.Controls.Add(Me.lstS0_ID_6)
        Me.Pan_S0.Controls.Add(Me.lstS0_ID_7)
        Me.Pan_S0.Controls.Add(Me.lstS1_ID_3)
        Me.Pan_S0.Controls.Add(Me.lstS1_ID_4)
        Me.Pan_S0.Controls.Add(Me.lstS1_ID_5)
        Me.Pan_S0.Controls.Add(Me.lstS1_ID_6)
        Me.Pan_S0.Controls.Add(Me.lstS1_ID_7)
        Me.Pan_S0.Controls.Add(Me.lstS1_ID_2)
        Me.Pan_S0.Controls.Add(Me.lstS1_ID_0)
        Me.Pan_S0.Controls.Add(Me.lstS1_ID_1)
        Me.Pan_S0.Controls.Add(Me.lstS0_ID_0)
        Me.Pan_S0.Location = New System.Drawing.Point(814, 19)
        Me.Pan_S0.Name = "Pan_S0"
        Me.Pan_S0.Size = New System.Drawing.Size(375, 537)
        Me.Pan_S0.TabIndex = 669
        Me.Pan_S0.Visible = False
        '
        'flexNS
        '
        Me.flexNS.ColumnInfo = "10,1,0,0,0,90,Columns:1{Width:47;}" & Global.Microsoft.VisualBasic.ChrW(9) & "2{Width:44;}" & Global.Microsoft.VisualBasic.ChrW(9) & ""
        Me.flexNS.Location = New System.Drawing.Point(361, 405)
        Me.flexNS.Name = "flexNS"
        Me.flexNS.Rows.DefaultSize = 18
        Me.flexNS.Size = New System.Drawing.Size(64, 79)
        Me.flexNS.TabIndex = 443
        Me.flexNS.TabStop = False
        Me.flexNS.Visible = False
        '
        'Pan_N1
        '
        Me.Pan_N1.Controls.Add(Me.lstN16_5)
        Me.Pan_N1.Controls.Add(Me.flexNS)
        Me.Pan_N1.Controls.Add(Me.lstN21_ID_0)
        Me.Pan_N1.Controls.Add(Me.lstN21_ID_1)
        Me.Pan_N1.Controls.Add(Me.lstN21_ID_2)
        Me.Pan_N1.Controls.Add(Me.lstN21_ID_3)
        Me.Pan_N1.Controls.Add(Me.lstN21_ID_4)
        Me.Pan_N1.Controls.Add(Me.lstN21_ID_5)
        Me.Pan_N1.Controls.Add(Me.lstN21_ID_6)
        Me.Pan_N1.Controls.Add(Me.lstN21_ID_7)
        Me.Pan_N1.Controls.Add(Me.lstN21_0)
        Me.Pan_N1.Controls.Add(Me.lstN21_1)
        Me.Pan_N1.Controls.Add(Me.lstN21_2)
        Me.Pan_N1.Controls.Add(Me.lstN21_3)
        Me.Pan_N1.Controls.Add(Me.lstN21_4)
        Me.Pan_N1.Controls.Add(Me.lstN21_5)
        Me.Pan_N1.Controls.Add(Me.lstN21_6)
        Me.Pan_N1.Controls.Add(Me.lstN21_7)
        Me.Pan_N1.Controls.Add(Me.lstN22_ID_0)
        Me.Pan_N1.Controls.Add(Me.lstN22_ID_1)
        Me.Pan_N1.Controls.Add(Me.lstN22_ID_2)
        Me.Pan_N1.Controls.Add(Me.lstN22_ID_3)
        Me.Pan_N1.Controls.Add(Me.lstN22_ID_4)
        Me.Pan_N1.Controls.Add(Me.lstN22_ID_5)
        Me.Pan_N1.Controls.Add(Me.lstN22_ID_6)
        Me.Pan_N1.Controls.Add(Me.lstN22_ID_7)
        Me.Pan_N1.Controls.Add(Me.lstN22_0)
        Me.Pan_N1.Controls.Add(Me.lstN22_1)
        Me.Pan_N1.Controls.Add(Me.lstN22_2)
        Me.Pan_N1.Controls.Add(Me.lstN22_3)
        Me.Pan_N1.Controls.Add(Me.lstN22_4)
        Me.Pan_N1.Controls.Add(Me.lstN22_5)
        Me.Pan_N1.Controls.Add(Me.lstN22_6)
        Me.Pan_N1.Controls.Add(Me.lstN22_7)
        Me.Pan_N1.Controls.Add(Me.lstN23_ID_0)
        Me.Pan_N1.Controls.Add(Me.lstN23_ID_1)
        Me.Pan_N1.Controls.Add(Me.lstN23_ID_2)
        Me.Pan_N1.Controls.Add(Me.lstN23_ID_3)
        Me.Pan_N1.Controls.Add(Me.lstN23_ID_4)
        Me.Pan_N1.Controls.Add(Me.lstN23_ID_5)
        Me.Pan_N1.Controls.Add(Me.lstN23_ID_6)
        Me.Pan_N1.Controls.Add(Me.lstN23_ID_7)
        Me.Pan_N1.Controls.Add(Me.lstN23_0)
        Me.Pan_N1.Controls.Add(Me.lstN23_1)
        Me.Pan_N1.Controls.Add(Me.lstN23_2)
        Me.Pan_N1.Controls.Add(Me.lstN23_3)
        Me.Pan_N1.Controls.Add(Me.lstN23_4)
        Me.Pan_N1.Controls.Add(Me.lstN23_5)
        Me.Pan_N1.Controls.Add(Me.lstN23_6)
        Me.Pan_N1.Controls.Add(Me.lstN23_7)
        Me.Pan_N1.Controls.Add(Me.lstN24_ID_0)
        Me.Pan_N1.Controls.Add(Me.lstN24_ID_1)
        Me.Pan_N1.Controls.Add(Me.lstN24_ID_2)
        Me.Pan_N1.Controls.Add(Me.lstN24_ID_3)
        Me.Pan_N1.Controls.Add(Me.lstN24_ID_4)
        Me.Pan_N1.Controls.Add(Me.lstN24_ID_5)
        Me.Pan_N1.Controls.Add(Me.lstN24_ID_6)
        Me.Pan_N1.Controls.Add(Me.lstN24_ID_7)
        Me.Pan_N1.Controls.Add(Me.lstN24_0)
        Me.Pan_N1.Controls.Add(Me.lstN24_1)
        Me.Pan_N1.Controls.Add(Me.lstN24_2)
        Me.Pan_N1.Controls.Add(Me.lstN24_3)
        Me.Pan_N1.Controls.Add(Me.lstN24_4)
        Me.Pan_N1.Controls.Add(Me.lstN25_ID_7)
        Me.Pan_N1.Controls.Add(Me.lstN25_0)
        Me.Pan_N1.Controls.Add(Me.lstN24_5)
        Me.Pan_N1.Controls.Add(Me.lstN24_6)
        Me.Pan_N1.Controls.Add(Me.lstN24_7)
        Me.Pan_N1.Controls.Add(Me.lstN25_ID_0)
        Me.Pan_N1.Controls.Add(Me.lstN25_ID_1)
        Me.Pan_N1.Controls.Add(Me.lstN25_ID_2)
        Me.Pan_N1.Controls.Add(Me.lstN25_ID_3)
        Me.Pan_N1.Controls.Add(Me.lstN25_ID_4)
        Me.Pan_N1.Controls.Add(Me.lstN25_ID_5)
        Me.Pan_N1.Controls.Add(Me.lstN25_ID_6)
        Me.Pan_N1.Controls.Add(Me.lstN25_1)
        Me.Pan_N1.Controls.Add(Me.lstN25_2)
        Me.Pan_N1.Controls.Add(Me.lstN25_3)
        Me.Pan_N1.Controls.Add(Me.lstN25_4)
        Me.Pan_N1.Controls.Add(Me.lstN25_5)
        Me.Pan_N1.Controls.Add(Me.lstN25_6)
        Me.Pan_N1.Controls.Add(Me.lstN25_7)
        Me.Pan_N1.Controls.Add(Me.lstN26_ID_0)
        Me.Pan_N1.Controls.Add(Me.lstN26_ID_1)
        Me.Pan_N1.Controls.Add(Me.lstN26_ID_2)
        Me.Pan_N1.Controls.Add(Me.lstN26_ID_3)
        Me.Pan_N1.Controls.Add(Me.lstN26_ID_4)
        Me.Pan_N1.Controls.Add(Me.lstN26_ID_5)
        Me.Pan_N1.Controls.Add(Me.lstN26_ID_6)
        Me.Pan_N1.Controls.Add(Me.lstN26_ID_7)
        Me.Pan_N1.Controls.Add(Me.lstN26_0)
        Me.Pan_N1.Controls.Add(Me.lstN26_1)
        Me.Pan_N1.Controls.Add(Me.lstN26_2)
        Me.Pan_N1.Controls.Add(Me.lstN26_3)
        Me.Pan_N1.Controls.Add(Me.lstN26_4)
        Me.Pan_N1.Controls.Add(Me.lstN26_5)
        Me.Pan_N1.Controls.Add(Me.lstN26_6)
        Me.Pan_N1.Controls.Add(Me.lstN26_7)
        Me.Pan_N1.Controls.Add(Me.lstN27_ID_0)
        Me.Pan_N1.Controls.Add(Me.lstN27_ID_1)
        Me.Pan_N1.Controls.Add(Me.lstN27_ID_2)
        Me.Pan_N1.Controls.Add(Me.lstN27_ID_3)
        Me.Pan_N1.Controls.Add(Me.lstN27_ID_4)
        Me.Pan_N1.Controls.Add(Me.lstN27_ID_5)
        Me.Pan_N1.Controls.Add(Me.lstN27_ID_6)
        Me.Pan_N1.Controls.Add(Me.lstN27_ID_7)
        Me.Pan_N1.Controls.Add(Me.lstN27_0)
        Me.Pan_N1.Controls.Add(Me.lstN27_1)
        Me.Pan_N1.Controls.Add(Me.lstN27_2)
        Me.Pan_N1.Controls.Add(Me.lstN27_3)
        Me.Pan_N1.Controls.Add(Me.lstN27_4)
        Me.Pan_N1.Controls.Add(Me.lstN27_5)
        Me.Pan_N1.Controls.Add(Me.lstN27_6)
        Me.Pan_N1.Controls.Add(Me.lstN27_7)
        Me.Pan_N1.Controls.Add(Me.lstN28_ID_0)
        Me.Pan_N1.Controls.Add(Me.lstN28_ID_1)
        Me.Pan_N1.Controls.Add(Me.lstN28_ID_2)
        Me.Pan_N1.Controls.Add(Me.lstN28_ID_3)
        Me.Pan_N1.Controls.Add(Me.lstN28_ID_4)
        Me.Pan_N1.Controls.Add(Me.lstN28_ID_5)
        Me.Pan_N1.Controls.Add(Me.lstN28_ID_6)
        Me.Pan_N1.Controls.Add(Me.lstN28_ID_7)
        Me.Pan_N1.Controls.Add(Me.lstN28_0)
        Me.Pan_N1.Controls.Add(Me.lstN28_1)
        Me.Pan_N1.Controls.Add(Me.lstN28_2)
        Me.Pan_N1.Controls.Add(Me.lstN28_3)
        Me.Pan_N1.Controls.Add(Me.lstN28_4)
        Me.Pan_N1.Controls.Add(Me.lstN28_5)
        Me.Pan_N1.Controls.Add(Me.lstN28_6)
        Me.Pan_N1.Controls.Add(Me.lstN28_7)
        Me.Pan_N1.Controls.Add(Me.lstN29_ID_7)
        Me.Pan_N1.Controls.Add(Me.lstN29_7)
        Me.Pan_N1.Controls.Add(Me.lstN29_ID_6)
        Me.Pan_N1.Controls.Add(Me.lstN30_ID_7)
        Me.Pan_N1.Controls.Add(Me.lstN29_ID_5)
        Me.Pan_N1.Controls.Add(Me.lstN29_6)
        Me.Pan_N1.Controls.Add(Me.lstN29_ID_4)
        Me.Pan_N1.Controls.Add(Me.lstN30_7)
        Me.Pan_N1.Controls.Add(Me.lstN29_ID_3)
        Me.Pan_N1.Controls.Add(Me.lstN29_5)
        Me.Pan_N1.Controls.Add(Me.lstN29_ID_2)
        Me.Pan_N1.Controls.Add(Me.lstN29_ID_1)
        Me.Pan_N1.Controls.Add(Me.lstN30_ID_5)
        Me.Pan_N1.Controls.Add(Me.lstN29_ID_0)
        Me.Pan_N1.Controls.Add(Me.lstN29_4)
        Me.Pan_N1.Controls.Add(Me.lstN29_3)
        Me.Pan_N1.Controls.Add(Me.lstN29_2)
        Me.Pan_N1.Controls.Add(Me.lstN30_ID_4)
        Me.Pan_N1.Controls.Add(Me.lstN29_1)
        Me.Pan_N1.Controls.Add(Me.lstN30_5)
        Me.Pan_N1.Controls.Add(Me.lstN29_0)
        Me.Pan_N1.Controls.Add(Me.lstN30_ID_3)
        Me.Pan_N1.Controls.Add(Me.lstN30_ID_2)
        Me.Pan_N1.Controls.Add(Me.lstN30_4)
        Me.Pan_N1.Controls.Add(Me.lstN30_ID_1)
        Me.Pan_N1.Controls.Add(Me.lstN30_ID_0)
        Me.Pan_N1.Controls.Add(Me.lstN30_3)
        Me.Pan_N1.Controls.Add(Me.lstN30_2)
        Me.Pan_N1.Controls.Add(Me.lstN16_0)
        Me.Pan_N1.Controls.Add(Me.lstN30_1)
        Me.Pan_N1.Controls.Add(Me.lstN30_0)
        Me.Pan_N1.Controls.Add(Me.lstN16_1)
        Me.Pan_N1.Controls.Add(Me.lstN16_2)
        Me.Pan_N1.Controls.Add(Me.lstN16_3)
        Me.Pan_N1.Controls.Add(Me.lstN16_4)
        Me.Pan_N1.Controls.Add(Me.lstN16_7)
        Me.Pan_N1.Controls.Add(Me.lstN16_6)
        Me.Pan_N1.Controls.Add(Me.lstN18_0)
        Me.Pan_N1.Controls.Add(Me.lstN18_1)
        Me.Pan_N1.Controls.Add(Me.lstN18_2)
        Me.Pan_N1.Controls.Add(Me.lstN18_3)
        Me.Pan_N1.Controls.Add(Me.lstN17_0)
        Me.Pan_N1.Controls.Add(Me.lstN17_1)
        Me.Pan_N1.Controls.Add(Me.lstN17_2)
        Me.Pan_N1.Controls.Add(Me.lstN17_3)
        Me.Pan_N1.Controls.Add(Me.lstN18_4)
        Me.Pan_N1.Controls.Add(Me.lstN18_5)
        Me.Pan_N1.Controls.Add(Me.lstN18_6)
        Me.Pan_N1.Controls.Add(Me.lstN18_7)
        Me.Pan_N1.Controls.Add(Me.lstN17_5)
        Me.Pan_N1.Controls.Add(Me.lstN17_4)
        Me.Pan_N1.Controls.Add(Me.lstN17_6)
        Me.Pan_N1.Controls.Add(Me.lstN17_7)
        Me.Pan_N1.Controls.Add(Me.lstN16_ID_6)
        Me.Pan_N1.Controls.Add(Me.lstN16_ID_2)
        Me.Pan_N1.Controls.Add(Me.lstN16_ID_3)
        Me.Pan_N1.Controls.Add(Me.lstN16_ID_4)
        Me.Pan_N1.Controls.Add(Me.lstN16_ID_5)
        Me.Pan_N1.Controls.Add(Me.lstN16_ID_7)
        Me.Pan_N1.Controls.Add(Me.lstN17_ID_4)
        Me.Pan_N1.Controls.Add(Me.lstN17_ID_2)
        Me.Pan_N1.Controls.Add(Me.lstN17_ID_3)
        Me.Pan_N1.Controls.Add(Me.lstN17_ID_5)
        Me.Pan_N1.Controls.Add(Me.lstN17_ID_6)
        Me.Pan_N1.Controls.Add(Me.lstN17_ID_7)
        Me.Pan_N1.Controls.Add(Me.lstN17_ID_1)
        Me.Pan_N1.Controls.Add(Me.lstN16_ID_1)
        Me.Pan_N1.Controls.Add(Me.lstN20_3)
        Me.Pan_N1.Controls.Add(Me.lstN20_4)
        Me.Pan_N1.Controls.Add(Me.lstN20_5)
        Me.Pan_N1.Controls.Add(Me.lstN20_6)
        Me.Pan_N1.Controls.Add(Me.lstN20_7)
        Me.Pan_N1.Controls.Add(Me.lstN19_3)
        Me.Pan_N1.Controls.Add(Me.lstN19_4)
        Me.Pan_N1.Controls.Add(Me.lstN19_5)
        Me.Pan_N1.Controls.Add(Me.lstN19_6)
        Me.Pan_N1.Controls.Add(Me.lstN19_7)
        Me.Pan_N1.Controls.Add(Me.lstN18_ID_2)
        Me.Pan_N1.Controls.Add(Me.lstN20_ID_4)
        Me.Pan_N1.Controls.Add(Me.lstN20_ID_1)
        Me.Pan_N1.Controls.Add(Me.lstN20_ID_2)
        Me.Pan_N1.Controls.Add(Me.lstN20_ID_3)
        Me.Pan_N1.Controls.Add(Me.lstN20_ID_5)
        Me.Pan_N1.Controls.Add(Me.lstN20_ID_6)
        Me.Pan_N1.Controls.Add(Me.lstN20_ID_7)
        Me.Pan_N1.Controls.Add(Me.lstN30_6)
        Me.Pan_N1.Controls.Add(Me.lstN30_ID_6)
        Me.Pan_N1.Controls.Add(Me.lstN16_ID_0)
        Me.Pan_N1.Controls.Add(Me.lstN17_ID_0)
        Me.Pan_N1.Controls.Add(Me.lstN18_ID_1)
        Me.Pan_N1.Controls.Add(Me.lstN18_ID_3)
        Me.Pan_N1.Controls.Add(Me.lstN18_ID_4)
        Me.Pan_N1.Controls.Add(Me.lstN18_ID_5)
        Me.Pan_N1.Controls.Add(Me.lstN18_ID_6)
        Me.Pan_N1.Controls.Add(Me.lstN18_ID_7)
        Me.Pan_N1.Controls.Add(Me.lstN18_ID_0)
        Me.Pan_N1.Controls.Add(Me.lstN19_0)
        Me.Pan_N1.Controls.Add(Me.lstN19_1)
        Me.Pan_N1.Controls.Add(Me.lstN19_2)
        Me.Pan_N1.Controls.Add(Me.lstN19_ID_0)
        Me.Pan_N1.Controls.Add(Me.lstN19_ID_1)
        Me.Pan_N1.Controls.Add(Me.lstN19_ID_2)
        Me.Pan_N1.Controls.Add(Me.lstN19_ID_3)
        Me.Pan_N1.Controls.Add(Me.lstN19_ID_4)
        Me.Pan_N1.Controls.Add(Me.lstN19_ID_5)
        Me.Pan_N1.Controls.Add(Me.lstN19_ID_6)
        Me.Pan_N1.Controls.Add(Me.lstN19_ID_7)
        Me.Pan_N1.Controls.Add(Me.lstN20_0)
        Me.Pan_N1.Controls.Add(Me.lstN20_1)
        Me.Pan_N1.Controls.Add(Me.lstN20_2)
        Me.Pan_N1.Controls.Add(Me.lstN20_ID_0)
        Me.Pan_N1.Location = New System.Drawing.Point(763, 5)
        Me.Pan_N1.Name = "Pan_N1"
        Me.Pan_N1.Size = New System.Drawing.Size(471, 539)
        Me.Pan_N1.TabIndex = 670
        Me.Pan_N1.Visible = False
        '
        'lstN16_5
        '
        Me.lstN16_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN16_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN16_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN16_5.ItemHeight = 12
        Me.lstN16_5.Location = New System.Drawing.Point(1, 87)
        Me.lstN16_5.Name = "lstN16_5"
        Me.lstN16_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN16_5.Size = New System.Drawing.Size(50, 16)
        Me.lstN16_5.TabIndex = 418
        Me.lstN16_5.Visible = False
        '
        'lstN21_ID_0
        '
        Me.lstN21_ID_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN21_ID_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN21_ID_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN21_ID_0.ItemHeight = 12
        Me.lstN21_ID_0.Location = New System.Drawing.Point(104, 140)
        Me.lstN21_ID_0.Name = "lstN21_ID_0"
        Me.lstN21_ID_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN21_ID_0.Size = New System.Drawing.Size(65, 16)
        Me.lstN21_ID_0.TabIndex = 442
        Me.lstN21_ID_0.Visible = False
        '
        'lstN21_ID_1
        '
        Me.lstN21_ID_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN21_ID_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN21_ID_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN21_ID_1.ItemHeight = 12
        Me.lstN21_ID_1.Location = New System.Drawing.Point(104, 157)
        Me.lstN21_ID_1.Name = "lstN21_ID_1"
        Me.lstN21_ID_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN21_ID_1.Size = New System.Drawing.Size(65, 16)
        Me.lstN21_ID_1.TabIndex = 442
        Me.lstN21_ID_1.Visible = False
        '
        'lstN21_ID_2
        '
        Me.lstN21_ID_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN21_ID_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN21_ID_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN21_ID_2.ItemHeight = 12
        Me.lstN21_ID_2.Location = New System.Drawing.Point(104, 169)
        Me.lstN21_ID_2.Name = "lstN21_ID_2"
        Me.lstN21_ID_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN21_ID_2.Size = New System.Drawing.Size(65, 16)
        Me.lstN21_ID_2.TabIndex = 442
        Me.lstN21_ID_2.Visible = False
        '
        'lstN21_ID_3
        '
        Me.lstN21_ID_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN21_ID_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN21_ID_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN21_ID_3.ItemHeight = 12
        Me.lstN21_ID_3.Location = New System.Drawing.Point(102, 185)
        Me.lstN21_ID_3.Name = "lstN21_ID_3"
        Me.lstN21_ID_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN21_ID_3.Size = New System.Drawing.Size(65, 16)
        Me.lstN21_ID_3.TabIndex = 442
        Me.lstN21_ID_3.Visible = False
        '
        'lstN21_ID_4
        '
        Me.lstN21_ID_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN21_ID_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN21_ID_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN21_ID_4.ItemHeight = 12
        Me.lstN21_ID_4.Location = New System.Drawing.Point(104, 201)
        Me.lstN21_ID_4.Name = "lstN21_ID_4"
        Me.lstN21_ID_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN21_ID_4.Size = New System.Drawing.Size(65, 16)
        Me.lstN21_ID_4.TabIndex = 442
        Me.lstN21_ID_4.Visible = False
        '
        'lstN21_ID_5
        '
        Me.lstN21_ID_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN21_ID_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN21_ID_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN21_ID_5.ItemHeight = 12
        Me.lstN21_ID_5.Location = New System.Drawing.Point(104, 214)
        Me.lstN21_ID_5.Name = "lstN21_ID_5"
        Me.lstN21_ID_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN21_ID_5.Size = New System.Drawing.Size(65, 16)
        Me.lstN21_ID_5.TabIndex = 442
        Me.lstN21_ID_5.Visible = False
        '
        'lstN21_ID_6
        '
        Me.lstN21_ID_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstN21_ID_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN21_ID_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN21_ID_6.ItemHeight = 12
        Me.lstN21_ID_6.Location = New System.Drawing.Point(104, 226)
        Me.lstN21_ID_6.Name = "lstN21_ID_6"
        Me.lstN21_ID_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN21_ID_6.Size = New System.Drawing.Size(65, 16)
        Me.lstN21_ID_6.TabIndex = 442
        Me.lstN21_ID_6.Visible = False
        '
        'lstN21_ID_7
        '
        Me.lstN21_ID_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN21_ID_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN21_ID_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN21_ID_7.ItemHeight = 12
        Me.lstN21_ID_7.Location = New System.Drawing.Point(104, 242)
        Me.lstN21_ID_7.Name = "lstN21_ID_7"
        Me.lstN21_ID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN21_ID_7.Size = New System.Drawing.Size(65, 16)
        Me.lstN21_ID_7.TabIndex = 442
        Me.lstN21_ID_7.Visible = False
        '
        'lstN21_0
        '
        Me.lstN21_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN21_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN21_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN21_0.ItemHeight = 12
        Me.lstN21_0.Location = New System.Drawing.Point(87, 140)
        Me.lstN21_0.Name = "lstN21_0"
        Me.lstN21_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN21_0.Size = New System.Drawing.Size(50, 16)
        Me.lstN21_0.TabIndex = 442
        Me.lstN21_0.Visible = False
        '
        'lstN21_1
        '
        Me.lstN21_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN21_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN21_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN21_1.ItemHeight = 12
        Me.lstN21_1.Location = New System.Drawing.Point(89, 158)
        Me.lstN21_1.Name = "lstN21_1"
        Me.lstN21_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN21_1.Size = New System.Drawing.Size(50, 16)
        Me.lstN21_1.TabIndex = 442
        Me.lstN21_1.Visible = False
        '
        'lstN21_2
        '
        Me.lstN21_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN21_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN21_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN21_2.ItemHeight = 12
        Me.lstN21_2.Location = New System.Drawing.Point(87, 171)
        Me.lstN21_2.Name = "lstN21_2"
        Me.lstN21_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN21_2.Size = New System.Drawing.Size(50, 16)
        Me.lstN21_2.TabIndex = 442
        Me.lstN21_2.Visible = False
        '
        'lstN21_3
        '
        Me.lstN21_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN21_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN21_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN21_3.ItemHeight = 12
        Me.lstN21_3.Location = New System.Drawing.Point(87, 183)
        Me.lstN21_3.Name = "lstN21_3"
        Me.lstN21_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN21_3.Size = New System.Drawing.Size(50, 16)
        Me.lstN21_3.TabIndex = 442
        Me.lstN21_3.Visible = False
        '
        'lstN21_4
        '
        Me.lstN21_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN21_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN21_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN21_4.ItemHeight = 12
        Me.lstN21_4.Location = New System.Drawing.Point(88, 200)
        Me.lstN21_4.Name = "lstN21_4"
        Me.lstN21_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN21_4.Size = New System.Drawing.Size(50, 16)
        Me.lstN21_4.TabIndex = 442
        Me.lstN21_4.Visible = False
        '
        'lstN21_5
        '
        Me.lstN21_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN21_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN21_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN21_5.ItemHeight = 12
        Me.lstN21_5.Location = New System.Drawing.Point(87, 214)
        Me.lstN21_5.Name = "lstN21_5"
        Me.lstN21_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN21_5.Size = New System.Drawing.Size(50, 16)
        Me.lstN21_5.TabIndex = 442
        Me.lstN21_5.Visible = False
        '
        'lstN21_6
        '
        Me.lstN21_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstN21_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN21_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN21_6.ItemHeight = 12
        Me.lstN21_6.Location = New System.Drawing.Point(87, 228)
        Me.lstN21_6.Name = "lstN21_6"
        Me.lstN21_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN21_6.Size = New System.Drawing.Size(50, 16)
        Me.lstN21_6.TabIndex = 442
        Me.lstN21_6.Visible = False
        '
        'lstN21_7
        '
        Me.lstN21_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN21_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN21_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN21_7.ItemHeight = 12
        Me.lstN21_7.Location = New System.Drawing.Point(87, 244)
        Me.lstN21_7.Name = "lstN21_7"
        Me.lstN21_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN21_7.Size = New System.Drawing.Size(50, 16)
        Me.lstN21_7.TabIndex = 442
        Me.lstN21_7.Visible = False
        '
        'lstN22_ID_0
        '
        Me.lstN22_ID_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN22_ID_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN22_ID_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN22_ID_0.ItemHeight = 12
        Me.lstN22_ID_0.Location = New System.Drawing.Point(104, 259)
        Me.lstN22_ID_0.Name = "lstN22_ID_0"
        Me.lstN22_ID_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN22_ID_0.Size = New System.Drawing.Size(65, 16)
        Me.lstN22_ID_0.TabIndex = 442
        Me.lstN22_ID_0.Visible = False
        '
        'lstN22_ID_1
        '
        Me.lstN22_ID_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN22_ID_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN22_ID_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN22_ID_1.ItemHeight = 12
        Me.lstN22_ID_1.Location = New System.Drawing.Point(102, 271)
        Me.lstN22_ID_1.Name = "lstN22_ID_1"
        Me.lstN22_ID_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN22_ID_1.Size = New System.Drawing.Size(65, 16)
        Me.lstN22_ID_1.TabIndex = 442
        Me.lstN22_ID_1.Visible = False
        '
        'lstN22_ID_2
        '
        Me.lstN22_ID_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN22_ID_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN22_ID_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN22_ID_2.ItemHeight = 12
        Me.lstN22_ID_2.Location = New System.Drawing.Point(104, 283)
        Me.lstN22_ID_2.Name = "lstN22_ID_2"
        Me.lstN22_ID_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN22_ID_2.Size = New System.Drawing.Size(65, 16)
        Me.lstN22_ID_2.TabIndex = 442
        Me.lstN22_ID_2.Visible = False
        '
        'lstN22_ID_3
        '
        Me.lstN22_ID_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN22_ID_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN22_ID_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN22_ID_3.ItemHeight = 12
        Me.lstN22_ID_3.Location = New System.Drawing.Point(104, 300)
        Me.lstN22_ID_3.Name = "lstN22_ID_3"
        Me.lstN22_ID_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN22_ID_3.Size = New System.Drawing.Size(65, 16)
        Me.lstN22_ID_3.TabIndex = 442
        Me.lstN22_ID_3.Visible = False
        '
        'lstN22_ID_4
        '
        Me.lstN22_ID_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN22_ID_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN22_ID_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN22_ID_4.ItemHeight = 12
        Me.lstN22_ID_4.Location = New System.Drawing.Point(104, 318)
        Me.lstN22_ID_4.Name = "lstN22_ID_4"
        Me.lstN22_ID_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN22_ID_4.Size = New System.Drawing.Size(65, 16)
        Me.lstN22_ID_4.TabIndex = 442
        Me.lstN22_ID_4.Visible = False
        '
        'lstN22_ID_5
        '
        Me.lstN22_ID_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN22_ID_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN22_ID_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN22_ID_5.ItemHeight = 12
        Me.lstN22_ID_5.Location = New System.Drawing.Point(104, 337)
        Me.lstN22_ID_5.Name = "lstN22_ID_5"
        Me.lstN22_ID_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN22_ID_5.Size = New System.Drawing.Size(65, 16)
        Me.lstN22_ID_5.TabIndex = 442
        Me.lstN22_ID_5.Visible = False
        '
        'lstN22_ID_6
        '
        Me.lstN22_ID_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstN22_ID_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN22_ID_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN22_ID_6.ItemHeight = 12
        Me.lstN22_ID_6.Location = New System.Drawing.Point(104, 354)
        Me.lstN22_ID_6.Name = "lstN22_ID_6"
        Me.lstN22_ID_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN22_ID_6.Size = New System.Drawing.Size(65, 16)
        Me.lstN22_ID_6.TabIndex = 442
        Me.lstN22_ID_6.Visible = False
        '
        'lstN22_ID_7
        '
        Me.lstN22_ID_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN22_ID_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN22_ID_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN22_ID_7.ItemHeight = 12
        Me.lstN22_ID_7.Location = New System.Drawing.Point(102, 368)
        Me.lstN22_ID_7.Name = "lstN22_ID_7"
        Me.lstN22_ID_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN22_ID_7.Size = New System.Drawing.Size(65, 16)
        Me.lstN22_ID_7.TabIndex = 442
        Me.lstN22_ID_7.Visible = False
        '
        'lstN22_0
        '
        Me.lstN22_0.BackColor = System.Drawing.SystemColors.Window
        Me.lstN22_0.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN22_0.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN22_0.ItemHeight = 12
        Me.lstN22_0.Location = New System.Drawing.Point(91, 261)
        Me.lstN22_0.Name = "lstN22_0"
        Me.lstN22_0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN22_0.Size = New System.Drawing.Size(50, 16)
        Me.lstN22_0.TabIndex = 442
        Me.lstN22_0.Visible = False
        '
        'lstN22_1
        '
        Me.lstN22_1.BackColor = System.Drawing.SystemColors.Window
        Me.lstN22_1.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN22_1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN22_1.ItemHeight = 12
        Me.lstN22_1.Location = New System.Drawing.Point(87, 274)
        Me.lstN22_1.Name = "lstN22_1"
        Me.lstN22_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN22_1.Size = New System.Drawing.Size(50, 16)
        Me.lstN22_1.TabIndex = 442
        Me.lstN22_1.Visible = False
        '
        'lstN22_2
        '
        Me.lstN22_2.BackColor = System.Drawing.SystemColors.Window
        Me.lstN22_2.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN22_2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN22_2.ItemHeight = 12
        Me.lstN22_2.Location = New System.Drawing.Point(87, 288)
        Me.lstN22_2.Name = "lstN22_2"
        Me.lstN22_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN22_2.Size = New System.Drawing.Size(50, 16)
        Me.lstN22_2.TabIndex = 442
        Me.lstN22_2.Visible = False
        '
        'lstN22_3
        '
        Me.lstN22_3.BackColor = System.Drawing.SystemColors.Window
        Me.lstN22_3.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN22_3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN22_3.ItemHeight = 12
        Me.lstN22_3.Location = New System.Drawing.Point(87, 303)
        Me.lstN22_3.Name = "lstN22_3"
        Me.lstN22_3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN22_3.Size = New System.Drawing.Size(50, 16)
        Me.lstN22_3.TabIndex = 442
        Me.lstN22_3.Visible = False
        '
        'lstN22_4
        '
        Me.lstN22_4.BackColor = System.Drawing.SystemColors.Window
        Me.lstN22_4.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN22_4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN22_4.ItemHeight = 12
        Me.lstN22_4.Location = New System.Drawing.Point(87, 318)
        Me.lstN22_4.Name = "lstN22_4"
        Me.lstN22_4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN22_4.Size = New System.Drawing.Size(50, 16)
        Me.lstN22_4.TabIndex = 442
        Me.lstN22_4.Visible = False
        '
        'lstN22_5
        '
        Me.lstN22_5.BackColor = System.Drawing.SystemColors.Window
        Me.lstN22_5.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN22_5.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN22_5.ItemHeight = 12
        Me.lstN22_5.Location = New System.Drawing.Point(87, 335)
        Me.lstN22_5.Name = "lstN22_5"
        Me.lstN22_5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN22_5.Size = New System.Drawing.Size(50, 16)
        Me.lstN22_5.TabIndex = 442
        Me.lstN22_5.Visible = False
        '
        'lstN22_6
        '
        Me.lstN22_6.BackColor = System.Drawing.SystemColors.Window
        Me.lstN22_6.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN22_6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN22_6.ItemHeight = 12
        Me.lstN22_6.Location = New System.Drawing.Point(87, 354)
        Me.lstN22_6.Name = "lstN22_6"
        Me.lstN22_6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN22_6.Size = New System.Drawing.Size(50, 16)
        Me.lstN22_6.TabIndex = 442
        Me.lstN22_6.Visible = False
        '
        'lstN22_7
        '
        Me.lstN22_7.BackColor = System.Drawing.SystemColors.Window
        Me.lstN22_7.Cursor = System.Windows.Forms.Cursors.Default
        Me.lstN22_7.ForeColor = System.Drawing.SystemColors.WindowText
        Me.lstN22_7.ItemHeight = 12
        Me.lstN22_7.Location = New System.Drawing.Point(89, 370)
        Me.lstN22_7.Name = "lstN22_7"
        Me.lstN22_7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstN22_7.Size = New System.Drawing.Size(50, 16)
        Me.lstN22_7.TabIndex = 442
        Me.lstN22_7.Visible = False
        '
        'lstN23_ID_0
        '
        Me.lstN23_ID_0.BackColor = System.Drawing.SystemColors.Window
    End Sub
#End Region
End Class
