Partial Class frmDuctMitu
    Inherits System.Windows.Forms.Form

    Public cmdCopy(2) As System.Windows.Forms.Button
    Public lstN0(7) As System.Windows.Forms.ListBox
    Public lstN1(7) As System.Windows.Forms.ListBox
    Public lstN2(7) As System.Windows.Forms.ListBox
    Public lstN3(7) As System.Windows.Forms.ListBox
    Public lstN4(7) As System.Windows.Forms.ListBox
    Public lstN5(7) As System.Windows.Forms.ListBox
    Public lstN6(7) As System.Windows.Forms.ListBox
    Public lstN7(7) As System.Windows.Forms.ListBox
    Public lstN8(7) As System.Windows.Forms.ListBox
    Public lstN9(7) As System.Windows.Forms.ListBox
    Public lstN10(7) As System.Windows.Forms.ListBox
    Public lstN11(7) As System.Windows.Forms.ListBox
    Public lstN12(7) As System.Windows.Forms.ListBox
    Public lstN13(7) As System.Windows.Forms.ListBox
    Public lstN14(7) As System.Windows.Forms.ListBox
    Public lstN15(7) As System.Windows.Forms.ListBox
    Public lstN16(7) As System.Windows.Forms.ListBox
    Public lstN17(7) As System.Windows.Forms.ListBox
    Public lstN18(7) As System.Windows.Forms.ListBox
    Public lstN19(7) As System.Windows.Forms.ListBox
    Public lstN20(7) As System.Windows.Forms.ListBox
    Public lstN21(7) As System.Windows.Forms.ListBox
    Public lstN22(7) As System.Windows.Forms.ListBox
    Public lstN23(7) As System.Windows.Forms.ListBox
    Public lstN24(7) As System.Windows.Forms.ListBox
    Public lstN25(7) As System.Windows.Forms.ListBox
    Public lstN26(7) As System.Windows.Forms.ListBox
    Public lstN27(7) As System.Windows.Forms.ListBox
    Public lstN28(7) As System.Windows.Forms.ListBox
    Public lstN29(7) As System.Windows.Forms.ListBox
    Public lstN30(7) As System.Windows.Forms.ListBox
    Public lstN31(7) As System.Windows.Forms.ListBox
    Public lstN32(7) As System.Windows.Forms.ListBox
    Public lstN33(7) As System.Windows.Forms.ListBox
    Public lstN34(7) As System.Windows.Forms.ListBox
    Public lstN35(7) As System.Windows.Forms.ListBox
    Public lstN36(7) As System.Windows.Forms.ListBox
    Public lstN37(7) As System.Windows.Forms.ListBox
    Public lstN38(7) As System.Windows.Forms.ListBox
    Public lstN39(7) As System.Windows.Forms.ListBox
    Public lstN40(7) As System.Windows.Forms.ListBox
    Public lstN41(7) As System.Windows.Forms.ListBox
    Public lstN42(7) As System.Windows.Forms.ListBox
    Public lstN43(7) As System.Windows.Forms.ListBox
    Public lstN44(7) As System.Windows.Forms.ListBox
    Public lstN45(7) As System.Windows.Forms.ListBox
    Public lstN46(7) As System.Windows.Forms.ListBox
    Public lstN47(7) As System.Windows.Forms.ListBox
    Public lstN48(7) As System.Windows.Forms.ListBox
    Public lstN49(7) As System.Windows.Forms.ListBox
    Public lstN50(7) As System.Windows.Forms.ListBox
    Public lstS0(7) As System.Windows.Forms.ListBox
    Public lstS1(7) As System.Windows.Forms.ListBox
    Public lstS2(7) As System.Windows.Forms.ListBox
    Public lstS3(7) As System.Windows.Forms.ListBox
    Public lstS4(7) As System.Windows.Forms.ListBox
    Public lstS5(7) As System.Windows.Forms.ListBox
    Public lstS6(7) As System.Windows.Forms.ListBox
    Public lstS7(7) As System.Windows.Forms.ListBox
    Public lstS8(7) As System.Windows.Forms.ListBox
    Public lstS9(7) As System.Windows.Forms.ListBox
    Public lstS10(7) As System.Windows.Forms.ListBox
    Public lstS11(7) As System.Windows.Forms.ListBox
    Public lstS12(7) As System.Windows.Forms.ListBox
    Public lstS13(7) As System.Windows.Forms.ListBox
    Public lstS14(7) As System.Windows.Forms.ListBox
    Public lstS15(7) As System.Windows.Forms.ListBox
    Public lstS16(7) As System.Windows.Forms.ListBox
    Public lstS17(7) As System.Windows.Forms.ListBox
    Public lstS18(7) As System.Windows.Forms.ListBox
    Public lstS19(7) As System.Windows.Forms.ListBox
    Public lstS20(7) As System.Windows.Forms.ListBox
    Public lstS21(7) As System.Windows.Forms.ListBox
    Public lstS22(7) As System.Windows.Forms.ListBox
    Public lstS23(7) As System.Windows.Forms.ListBox
    Public lstS24(7) As System.Windows.Forms.ListBox
    Public lstS25(7) As System.Windows.Forms.ListBox
    Public lstS26(7) As System.Windows.Forms.ListBox
    Public lstS27(7) As System.Windows.Forms.ListBox
    Public lstS28(7) As System.Windows.Forms.ListBox
    Public lstS29(7) As System.Windows.Forms.ListBox
    Public lstS30(7) As System.Windows.Forms.ListBox
    Public lstN0_ID(7) As System.Windows.Forms.ListBox
    Public lstN1_ID(7) As System.Windows.Forms.ListBox
    Public lstN2_ID(7) As System.Windows.Forms.ListBox
    Public lstN3_ID(7) As System.Windows.Forms.ListBox
    Public lstN4_ID(7) As System.Windows.Forms.ListBox
    Public lstN5_ID(7) As System.Windows.Forms.ListBox
    Public lstN6_ID(7) As System.Windows.Forms.ListBox
    Public lstN7_ID(7) As System.Windows.Forms.ListBox
    Public lstN8_ID(7) As System.Windows.Forms.ListBox
    Public lstN9_ID(7) As System.Windows.Forms.ListBox
    Public lstN10_ID(7) As System.Windows.Forms.ListBox
    Public lstN11_ID(7) As System.Windows.Forms.ListBox
    Public lstN12_ID(7) As System.Windows.Forms.ListBox
    Public lstN13_ID(7) As System.Windows.Forms.ListBox
    Public lstN14_ID(7) As System.Windows.Forms.ListBox
    Public lstN15_ID(7) As System.Windows.Forms.ListBox
    Public lstN16_ID(7) As System.Windows.Forms.ListBox
    Public lstN17_ID(7) As System.Windows.Forms.ListBox
    Public lstN18_ID(7) As System.Windows.Forms.ListBox
    Public lstN19_ID(7) As System.Windows.Forms.ListBox
    Public lstN20_ID(7) As System.Windows.Forms.ListBox
    Public lstN21_ID(7) As System.Windows.Forms.ListBox
    Public lstN22_ID(7) As System.Windows.Forms.ListBox
    Public lstN23_ID(7) As System.Windows.Forms.ListBox
    Public lstN24_ID(7) As System.Windows.Forms.ListBox
    Public lstN25_ID(7) As System.Windows.Forms.ListBox
    Public lstN26_ID(7) As System.Windows.Forms.ListBox
    Public lstN27_ID(7) As System.Windows.Forms.ListBox
    Public lstN28_ID(7) As System.Windows.Forms.ListBox
    Public lstN29_ID(7) As System.Windows.Forms.ListBox
    Public lstN30_ID(7) As System.Windows.Forms.ListBox
    Public lstN31_ID(7) As System.Windows.Forms.ListBox
    Public lstN32_ID(7) As System.Windows.Forms.ListBox
    Public lstN33_ID(7) As System.Windows.Forms.ListBox
    Public lstN34_ID(7) As System.Windows.Forms.ListBox
    Public lstN35_ID(7) As System.Windows.Forms.ListBox
    Public lstN36_ID(7) As System.Windows.Forms.ListBox
    Public lstN37_ID(7) As System.Windows.Forms.ListBox
    Public lstN38_ID(7) As System.Windows.Forms.ListBox
    Public lstN39_ID(7) As System.Windows.Forms.ListBox
    Public lstN40_ID(7) As System.Windows.Forms.ListBox
    Public lstN41_ID(7) As System.Windows.Forms.ListBox
    Public lstN42_ID(7) As System.Windows.Forms.ListBox
    Public lstN43_ID(7) As System.Windows.Forms.ListBox
    Public lstN44_ID(7) As System.Windows.Forms.ListBox
    Public lstN45_ID(7) As System.Windows.Forms.ListBox
    Public lstN46_ID(7) As System.Windows.Forms.ListBox
    Public lstN47_ID(7) As System.Windows.Forms.ListBox
    Public lstN48_ID(7) As System.Windows.Forms.ListBox
    Public lstN49_ID(7) As System.Windows.Forms.ListBox
    Public lstN50_ID(7) As System.Windows.Forms.ListBox
    Public lstS0_ID(7) As System.Windows.Forms.ListBox
    Public lstS1_ID(7) As System.Windows.Forms.ListBox
    Public lstS2_ID(7) As System.Windows.Forms.ListBox
    Public lstS3_ID(7) As System.Windows.Forms.ListBox
    Public lstS4_ID(7) As System.Windows.Forms.ListBox
    Public lstS5_ID(7) As System.Windows.Forms.ListBox
    Public lstS6_ID(7) As System.Windows.Forms.ListBox
    Public lstS7_ID(7) As System.Windows.Forms.ListBox
    Public lstS8_ID(7) As System.Windows.Forms.ListBox
    Public lstS9_ID(7) As System.Windows.Forms.ListBox
    Public lstS10_ID(7) As System.Windows.Forms.ListBox
    Public lstS11_ID(7) As System.Windows.Forms.ListBox
    Public lstS12_ID(7) As System.Windows.Forms.ListBox
    Public lstS13_ID(7) As System.Windows.Forms.ListBox
    Public lstS14_ID(7) As System.Windows.Forms.ListBox
    Public lstS15_ID(7) As System.Windows.Forms.ListBox
    Public lstS16_ID(7) As System.Windows.Forms.ListBox
    Public lstS17_ID(7) As System.Windows.Forms.ListBox
    Public lstS18_ID(7) As System.Windows.Forms.ListBox
    Public lstS19_ID(7) As System.Windows.Forms.ListBox
    Public lstS20_ID(7) As System.Windows.Forms.ListBox
    Public lstS21_ID(7) As System.Windows.Forms.ListBox
    Public lstS22_ID(7) As System.Windows.Forms.ListBox
    Public lstS23_ID(7) As System.Windows.Forms.ListBox
    Public lstS24_ID(7) As System.Windows.Forms.ListBox
    Public lstS25_ID(7) As System.Windows.Forms.ListBox
    Public lstS26_ID(7) As System.Windows.Forms.ListBox
    Public lstS27_ID(7) As System.Windows.Forms.ListBox
    Public lstS28_ID(7) As System.Windows.Forms.ListBox
    Public lstS29_ID(7) As System.Windows.Forms.ListBox
    Public lstS30_ID(7) As System.Windows.Forms.ListBox

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Windows フォーム デザイナーで必要です。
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
End Class
