Partial Friend Class frmDuctMitu
	Inherits System.Windows.Forms.Form
#Region "Windows フォーム デザイナで生成されたコード "

	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'この呼び出しは Windows フォーム デザイナで必要です。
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
	Private components As System.ComponentModel.IContainer
	Public WithEvents lstX0 As System.Windows.Forms.ListBox
	Public WithEvents lstS1_3 As System.Windows.Forms.ListBox
	Public WithEvents lstS1_2 As System.Windows.Forms.ListBox
	Public WithEvents lstS1_1 As System.Windows.Forms.ListBox
	Public WithEvents lstS1_0 As System.Windows.Forms.ListBox
	Public WithEvents lstS0_3 As System.Windows.Forms.ListBox
	Public WithEvents lstS0_2 As System.Windows.Forms.ListBox
	Public WithEvents lstS0_1 As System.Windows.Forms.ListBox
	Public WithEvents lstS0_0 As System.Windows.Forms.ListBox
	Public WithEvents lstN1_3 As System.Windows.Forms.ListBox
	Public WithEvents lstN1_2 As System.Windows.Forms.ListBox
	Public WithEvents lstN1_1 As System.Windows.Forms.ListBox
	Public WithEvents lstN1_0 As System.Windows.Forms.ListBox
	Public WithEvents lstN0_3 As System.Windows.Forms.ListBox
	Public WithEvents lstN0_2 As System.Windows.Forms.ListBox
	Public WithEvents lstN0_1 As System.Windows.Forms.ListBox
	Public WithEvents lstN0_0 As System.Windows.Forms.ListBox
	Public WithEvents cmdCopy_1 As System.Windows.Forms.Button
	Public WithEvents cmdCopy_0 As System.Windows.Forms.Button
	Public WithEvents Command1 As System.Windows.Forms.Button
	Public WithEvents cmdCansel As System.Windows.Forms.Button
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents lblStatic_1 As System.Windows.Forms.Label
	Public WithEvents lblStatic_0 As System.Windows.Forms.Label
    Friend cmdCopy(2) As System.Windows.Forms.Button
    Friend lstN0(7) As System.Windows.Forms.ListBox
    Friend lstN1(7) As System.Windows.Forms.ListBox
    Friend lstN2(7) As System.Windows.Forms.ListBox
    Friend lstN3(7) As System.Windows.Forms.ListBox
    Friend lstN4(7) As System.Windows.Forms.ListBox
    Friend lstN5(7) As System.Windows.Forms.ListBox
    Friend lstN6(7) As System.Windows.Forms.ListBox
    Friend lstN7(7) As System.Windows.Forms.ListBox
    Friend lstN8(7) As System.Windows.Forms.ListBox
    Friend lstN9(7) As System.Windows.Forms.ListBox
    Friend lstN10(7) As System.Windows.Forms.ListBox
    Friend lstN11(7) As System.Windows.Forms.ListBox
    Friend lstN12(7) As System.Windows.Forms.ListBox
    Friend lstN13(7) As System.Windows.Forms.ListBox
    Friend lstN14(7) As System.Windows.Forms.ListBox
    Friend lstN15(7) As System.Windows.Forms.ListBox
    Friend lstN16(7) As System.Windows.Forms.ListBox
    Friend lstN17(7) As System.Windows.Forms.ListBox
    Friend lstN18(7) As System.Windows.Forms.ListBox
    Friend lstN19(7) As System.Windows.Forms.ListBox
    Friend lstN20(7) As System.Windows.Forms.ListBox
    Friend lstN21(7) As System.Windows.Forms.ListBox
    Friend lstN22(7) As System.Windows.Forms.ListBox
    Friend lstN23(7) As System.Windows.Forms.ListBox
    Friend lstN24(7) As System.Windows.Forms.ListBox
    Friend lstN25(7) As System.Windows.Forms.ListBox
    Friend lstN26(7) As System.Windows.Forms.ListBox
    Friend lstN27(7) As System.Windows.Forms.ListBox
    Friend lstN28(7) As System.Windows.Forms.ListBox
    Friend lstN29(7) As System.Windows.Forms.ListBox
    Friend lstN30(7) As System.Windows.Forms.ListBox
    Friend lstN31(7) As System.Windows.Forms.ListBox
    Friend lstN32(7) As System.Windows.Forms.ListBox
    Friend lstN33(7) As System.Windows.Forms.ListBox
    Friend lstN34(7) As System.Windows.Forms.ListBox
    Friend lstN35(7) As System.Windows.Forms.ListBox
    Friend lstN36(7) As System.Windows.Forms.ListBox
    Friend lstN37(7) As System.Windows.Forms.ListBox
    Friend lstN38(7) As System.Windows.Forms.ListBox
    Friend lstN39(7) As System.Windows.Forms.ListBox
    Friend lstN40(7) As System.Windows.Forms.ListBox
    Friend lstN41(7) As System.Windows.Forms.ListBox
    Friend lstN42(7) As System.Windows.Forms.ListBox
    Friend lstN43(7) As System.Windows.Forms.ListBox
    Friend lstN44(7) As System.Windows.Forms.ListBox
    Friend lstN45(7) As System.Windows.Forms.ListBox
    Friend lstN46(7) As System.Windows.Forms.ListBox
    Friend lstN47(7) As System.Windows.Forms.ListBox
    Friend lstN48(7) As System.Windows.Forms.ListBox
    Friend lstN49(7) As System.Windows.Forms.ListBox
    Friend lstN50(7) As System.Windows.Forms.ListBox
    Friend lstS0(7) As System.Windows.Forms.ListBox
    Friend lstS1(7) As System.Windows.Forms.ListBox
    Friend lstS2(7) As System.Windows.Forms.ListBox
    Friend lstS3(7) As System.Windows.Forms.ListBox
    Friend lstS4(7) As System.Windows.Forms.ListBox
    Friend lstS5(7) As System.Windows.Forms.ListBox
    Friend lstS6(7) As System.Windows.Forms.ListBox
    Friend lstS7(7) As System.Windows.Forms.ListBox
    Friend lstS8(7) As System.Windows.Forms.ListBox
    Friend lstS9(7) As System.Windows.Forms.ListBox
    Friend lstS10(7) As System.Windows.Forms.ListBox
    Friend lstS11(7) As System.Windows.Forms.ListBox
    Friend lstS12(7) As System.Windows.Forms.ListBox
    Friend lstS13(7) As System.Windows.Forms.ListBox
    Friend lstS14(7) As System.Windows.Forms.ListBox
    Friend lstS15(7) As System.Windows.Forms.ListBox
    Friend lstS16(7) As System.Windows.Forms.ListBox
    Friend lstS17(7) As System.Windows.Forms.ListBox
    Friend lstS18(7) As System.Windows.Forms.ListBox
    Friend lstS19(7) As System.Windows.Forms.ListBox
    Friend lstS20(7) As System.Windows.Forms.ListBox
    Friend lstS21(7) As System.Windows.Forms.ListBox
    Friend lstS22(7) As System.Windows.Forms.ListBox
    Friend lstS23(7) As System.Windows.Forms.ListBox
    Friend lstS24(7) As System.Windows.Forms.ListBox
    Friend lstS25(7) As System.Windows.Forms.ListBox
    Friend lstS26(7) As System.Windows.Forms.ListBox
    Friend lstS27(7) As System.Windows.Forms.ListBox
    Friend lstS28(7) As System.Windows.Forms.ListBox
    Friend lstS29(7) As System.Windows.Forms.ListBox
    Friend lstS30(7) As System.Windows.Forms.ListBox
    Friend lstN0_ID(7) As System.Windows.Forms.ListBox
    Friend lstN1_ID(7) As System.Windows.Forms.ListBox
    Friend lstN2_ID(7) As System.Windows.Forms.ListBox
    Friend lstN3_ID(7) As System.Windows.Forms.ListBox
    Friend lstN4_ID(7) As System.Windows.Forms.ListBox
    Friend lstN5_ID(7) As System.Windows.Forms.ListBox
    Friend lstN6_ID(7) As System.Windows.Forms.ListBox
    Friend lstN7_ID(7) As System.Windows.Forms.ListBox
    Friend lstN8_ID(7) As System.Windows.Forms.ListBox
    Friend lstN9_ID(7) As System.Windows.Forms.ListBox
    Friend lstN10_ID(7) As System.Windows.Forms.ListBox
    Friend lstN11_ID(7) As System.Windows.Forms.ListBox
    Friend lstN12_ID(7) As System.Windows.Forms.ListBox
    Friend lstN13_ID(7) As System.Windows.Forms.ListBox
    Friend lstN14_ID(7) As System.Windows.Forms.ListBox
    Friend lstN15_ID(7) As System.Windows.Forms.ListBox
    Friend lstN16_ID(7) As System.Windows.Forms.ListBox
    Friend lstN17_ID(7) As System.Windows.Forms.ListBox
    Friend lstN18_ID(7) As System.Windows.Forms.ListBox
    Friend lstN19_ID(7) As System.Windows.Forms.ListBox
    Friend lstN20_ID(7) As System.Windows.Forms.ListBox
    Friend lstN21_ID(7) As System.Windows.Forms.ListBox
    Friend lstN22_ID(7) As System.Windows.Forms.ListBox
    Friend lstN23_ID(7) As System.Windows.Forms.ListBox
    Friend lstN24_ID(7) As System.Windows.Forms.ListBox
    Friend lstN25_ID(7) As System.Windows.Forms.ListBox
    Friend lstN26_ID(7) As System.Windows.Forms.ListBox
    Friend lstN27_ID(7) As System.Windows.Forms.ListBox
    Friend lstN28_ID(7) As System.Windows.Forms.ListBox
    Friend lstN29_ID(7) As System.Windows.Forms.ListBox
    Friend lstN30_ID(7) As System.Windows.Forms.ListBox
    Friend lstN31_ID(7) As System.Windows.Forms.ListBox
    Friend lstN32_ID(7) As System.Windows.Forms.ListBox
    Friend lstN33_ID(7) As System.Windows.Forms.ListBox
    Friend lstN34_ID(7) As System.Windows.Forms.ListBox
    Friend lstN35_ID(7) As System.Windows.Forms.ListBox
    Friend lstN36_ID(7) As System.Windows.Forms.ListBox
    Friend lstN37_ID(7) As System.Windows.Forms.ListBox
    Friend lstN38_ID(7) As System.Windows.Forms.ListBox
    Friend lstN39_ID(7) As System.Windows.Forms.ListBox
    Friend lstN40_ID(7) As System.Windows.Forms.ListBox
    Friend lstN41_ID(7) As System.Windows.Forms.ListBox
    Friend lstN42_ID(7) As System.Windows.Forms.ListBox
    Friend lstN43_ID(7) As System.Windows.Forms.ListBox
    Friend lstN44_ID(7) As System.Windows.Forms.ListBox
    Friend lstN45_ID(7) As System.Windows.Forms.ListBox
    Friend lstN46_ID(7) As System.Windows.Forms.ListBox
    Friend lstN47_ID(7) As System.Windows.Forms.ListBox
    Friend lstN48_ID(7) As System.Windows.Forms.ListBox
    Friend lstN49_ID(7) As System.Windows.Forms.ListBox
    Friend lstN50_ID(7) As System.Windows.Forms.ListBox
    Friend lstS0_ID(7) As System.Windows.Forms.ListBox
    Friend lstS1_ID(7) As System.Windows.Forms.ListBox
    Friend lstS2_ID(7) As System.Windows.Forms.ListBox
    Friend lstS3_ID(7) As System.Windows.Forms.ListBox
    Friend lstS4_ID(7) As System.Windows.Forms.ListBox
    Friend lstS5_ID(7) As System.Windows.Forms.ListBox
    Friend lstS6_ID(7) As System.Windows.Forms.ListBox
    Friend lstS7_ID(7) As System.Windows.Forms.ListBox
    Friend lstS8_ID(7) As System.Windows.Forms.ListBox
    Friend lstS9_ID(7) As System.Windows.Forms.ListBox
    Friend lstS10_ID(7) As System.Windows.Forms.ListBox
    Friend lstS11_ID(7) As System.Windows.Forms.ListBox
    Friend lstS12_ID(7) As System.Windows.Forms.ListBox
    Friend lstS13_ID(7) As System.Windows.Forms.ListBox
    Friend lstS14_ID(7) As System.Windows.Forms.ListBox
    Friend lstS15_ID(7) As System.Windows.Forms.ListBox
    Friend lstS16_ID(7) As System.Windows.Forms.ListBox
    Friend lstS17_ID(7) As System.Windows.Forms.ListBox
    Friend lstS18_ID(7) As System.Windows.Forms.ListBox
    Friend lstS19_ID(7) As System.Windows.Forms.ListBox
    Friend lstS20_ID(7) As System.Windows.Forms.ListBox
    Friend lstS21_ID(7) As System.Windows.Forms.ListBox
    Friend lstS22_ID(7) As System.Windows.Forms.ListBox
    Friend lstS23_ID(7) As System.Windows.Forms.ListBox
    Friend lstS24_ID(7) As System.Windows.Forms.ListBox
    Friend lstS25_ID(7) As System.Windows.Forms.ListBox
    Friend lstS26_ID(7) As System.Windows.Forms.ListBox
    Friend lstS27_ID(7) As System.Windows.Forms.ListBox
    Friend lstS28_ID(7) As System.Windows.Forms.ListBox
    Friend lstS29_ID(7) As System.Windows.Forms.ListBox
    Friend lstS30_ID(7) As System.Windows.Forms.ListBox
#End Region
End Class
