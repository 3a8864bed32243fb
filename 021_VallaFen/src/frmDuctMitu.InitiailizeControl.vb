' Builds the working state of the duct estimate form in one pass. It opens the master database,
' copies the designer's numbered list controls into indexed arrays, and lays out three C1FlexGrid
' grids. flexNeedLen becomes a fixed table of 162 duct type codes against two blocks of eight
' diameters, and its captions are looked up per code only after the database has been opened.
' flexDuctList gets its captions, a styled totals line in row 1 and two named styles. flexConnWork
' is sized as a hidden grid with a header row only.
Option Explicit On
Imports System.Data.OleDb
Imports C1.Win.C1FlexGrid
Partial Friend Class frmDuctMitu
	Inherits System.Windows.Forms.Form
	
	'******************************************
	'＊処理概要：frmDuctMituの初期設定処理（様式実装時）
	'******************************************
	Public Sub InitiailizeControl()
		
		' This sets up the form: it opens the master database, gathers the designer controls into
		' indexed arrays, and lays out flexNeedLen, flexDuctList and the hidden flexConnWork. The
		' wait cursor stays until the last line of this method puts the default cursor back.
		Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
		
		' With KeyPreview on, the form receives key events before the control that has focus.
		KeyPreview = True
		
		' OpenMstDB runs before the SetCodeFiguretoName calls that fill column 1 of flexNeedLen.
		' Whatever it opens is in place before those lookups run.
		OpenMstDB()
		
		' The cmdCopy array is filled by hand from the two designer buttons, so index 0 and 1 map
		' to cmdCopy_0 and cmdCopy_1.
		cmdCopy(0) = cmdCopy_0
		' Only these two slots of cmdCopy are filled here.
		cmdCopy(1) = cmdCopy_1
		
		' Each lstNn array gets eight slots, 0 to 7, for n from 0 to 50. That is 51 arrays, the
		' same count as the codes N0 to N50 placed in column 0 of flexNeedLen, and 51 × 8 = 408
		' controls in all. Slot k must receive the control whose name ends in _k, because other
		' code reaches these controls only through the array index.
		lstN0(0) = lstN0_0
		lstN0(1) = lstN0_1
		lstN0(2) = lstN0_2
		lstN0(3) = lstN0_3
		lstN0(4) = lstN0_4
		lstN0(5) = lstN0_5
		lstN0(6) = lstN0_6
		lstN0(7) = lstN0_7
		' The listing runs array by array: lstN1 starts right after slot 7 of lstN0, and each
		' array is filled from slot 0 to slot 7.
		lstN1(0) = lstN1_0
		lstN1(1) = lstN1_1
		lstN1(2) = lstN1_2
		lstN1(3) = lstN1_3
		lstN1(4) = lstN1_4
		lstN1(5) = lstN1_5
		lstN1(6) = lstN1_6
		lstN1(7) = lstN1_7
		lstN2(0) = lstN2_0
		lstN2(1) = lstN2_1
		lstN2(2) = lstN2_2
		lstN2(3) = lstN2_3
		lstN2(4) = lstN2_4
		lstN2(5) = lstN2_5
		lstN2(6) = lstN2_6
		lstN2(7) = lstN2_7
		lstN3(0) = lstN3_0
		lstN3(1) = lstN3_1
		lstN3(2) = lstN3_2
		lstN3(3) = lstN3_3
		lstN3(4) = lstN3_4
		lstN3(5) = lstN3_5
		lstN3(6) = lstN3_6
		lstN3(7) = lstN3_7
		lstN4(0) = lstN4_0
		lstN4(1) = lstN4_1
		lstN4(2) = lstN4_2
		lstN4(3) = lstN4_3
		lstN4(4) = lstN4_4
		lstN4(5) = lstN4_5
		lstN4(6) = lstN4_6
		lstN4(7) = lstN4_7
		lstN5(0) = lstN5_0
		lstN5(1) = lstN5_1
		lstN5(2) = lstN5_2
		lstN5(3) = lstN5_3
		lstN5(4) = lstN5_4
		lstN5(5) = lstN5_5
		lstN5(6) = lstN5_6
		lstN5(7) = lstN5_7
		lstN6(0) = lstN6_0
		lstN6(1) = lstN6_1
		lstN6(2) = lstN6_2
		lstN6(3) = lstN6_3
		lstN6(4) = lstN6_4
		lstN6(5) = lstN6_5
		lstN6(6) = lstN6_6
		lstN6(7) = lstN6_7
		lstN7(0) = lstN7_0
		lstN7(1) = lstN7_1
		lstN7(2) = lstN7_2
		lstN7(3) = lstN7_3
		lstN7(4) = lstN7_4
		lstN7(5) = lstN7_5
		lstN7(6) = lstN7_6
		lstN7(7) = lstN7_7
		lstN8(0) = lstN8_0
		lstN8(1) = lstN8_1
		lstN8(2) = lstN8_2
		lstN8(3) = lstN8_3
		lstN8(4) = lstN8_4
		lstN8(5) = lstN8_5
		lstN8(6) = lstN8_6
		lstN8(7) = lstN8_7
		lstN9(0) = lstN9_0
		lstN9(1) = lstN9_1
		lstN9(2) = lstN9_2
		lstN9(3) = lstN9_3
		lstN9(4) = lstN9_4
		lstN9(5) = lstN9_5
		lstN9(6) = lstN9_6
		lstN9(7) = lstN9_7
		' From lstN10 on, the array number has two digits, as in lstN10_3. The digit after the
		' last underscore is still the slot, from 0 to 7.
		lstN10(0) = lstN10_0
		lstN10(1) = lstN10_1
		lstN10(2) = lstN10_2
		lstN10(3) = lstN10_3
		lstN10(4) = lstN10_4
		lstN10(5) = lstN10_5
		lstN10(6) = lstN10_6
		lstN10(7) = lstN10_7
		lstN11(0) = lstN11_0
		lstN11(1) = lstN11_1
		lstN11(2) = lstN11_2
		lstN11(3) = lstN11_3
		lstN11(4) = lstN11_4
		lstN11(5) = lstN11_5
		lstN11(6) = lstN11_6
		lstN11(7) = lstN11_7
		lstN12(0) = lstN12_0
		lstN12(1) = lstN12_1
		lstN12(2) = lstN12_2
		lstN12(3) = lstN12_3
		lstN12(4) = lstN12_4
		lstN12(5) = lstN12_5
		lstN12(6) = lstN12_6
		lstN12(7) = lstN12_7
		lstN13(0) = lstN13_0
		lstN13(1) = lstN13_1
		lstN13(2) = lstN13_2
		lstN13(3) = lstN13_3
		lstN13(4) = lstN13_4
		lstN13(5) = lstN13_5
		lstN13(6) = lstN13_6
		lstN13(7) = lstN13_7
		lstN14(0) = lstN14_0
		lstN14(1) = lstN14_1
		lstN14(2) = lstN14_2
		lstN14(3) = lstN14_3
		lstN14(4) = lstN14_4
		lstN14(5) = lstN14_5
		lstN14(6) = lstN14_6
		lstN14(7) = lstN14_7
		lstN15(0) = lstN15_0
		lstN15(1) = lstN15_1
		lstN15(2) = lstN15_2
		lstN15(3) = lstN15_3
		lstN15(4) = lstN15_4
		lstN15(5) = lstN15_5
		lstN15(6) = lstN15_6
		lstN15(7) = lstN15_7
		lstN16(0) = lstN16_0
		lstN16(1) = lstN16_1
		lstN16(2) = lstN16_2
		lstN16(3) = lstN16_3
		lstN16(4) = lstN16_4
		lstN16(5) = lstN16_5
		lstN16(6) = lstN16_6
		lstN16(7) = lstN16_7
		lstN17(0) = lstN17_0
		lstN17(1) = lstN17_1
		lstN17(2) = lstN17_2
		lstN17(3) = lstN17_3
		lstN17(4) = lstN17_4
		lstN17(5) = lstN17_5
		lstN17(6) = lstN17_6
		lstN17(7) = lstN17_7
		lstN18(0) = lstN18_0
		lstN18(1) = lstN18_1
		lstN18(2) = lstN18_2
		lstN18(3) = lstN18_3
		lstN18(4) = lstN18_4
		lstN18(5) = lstN18_5
		lstN18(6) = lstN18_6
		lstN18(7) = lstN18_7
		lstN19(0) = lstN19_0
		lstN19(1) = lstN19_1
		lstN19(2) = lstN19_2
		lstN19(3) = lstN19_3
		lstN19(4) = lstN19_4
		lstN19(5) = lstN19_5
		lstN19(6) = lstN19_6
		lstN19(7) = lstN19_7
		lstN20(0) = lstN20_0
		lstN20(1) = lstN20_1
		lstN20(2) = lstN20_2
		lstN20(3) = lstN20_3
		lstN20(4) = lstN20_4
		lstN20(5) = lstN20_5
		lstN20(6) = lstN20_6
		lstN20(7) = lstN20_7
		lstN21(0) = lstN21_0
		lstN21(1) = lstN21_1
		lstN21(2) = lstN21_2
		lstN21(3) = lstN21_3
		lstN21(4) = lstN21_4
		lstN21(5) = lstN21_5
		lstN21(6) = lstN21_6
		lstN21(7) = lstN21_7
		lstN22(0) = lstN22_0
		lstN22(1) = lstN22_1
		lstN22(2) = lstN22_2
		lstN22(3) = lstN22_3
		lstN22(4) = lstN22_4
		lstN22(5) = lstN22_5
		lstN22(6) = lstN22_6
		lstN22(7) = lstN22_7
		lstN23(0) = lstN23_0
		lstN23(1) = lstN23_1
		lstN23(2) = lstN23_2
		lstN23(3) = lstN23_3
		lstN23(4) = lstN23_4
		lstN23(5) = lstN23_5
		lstN23(6) = lstN23_6
		lstN23(7) = lstN23_7
		lstN24(0) = lstN24_0
		lstN24(1) = lstN24_1
		lstN24(2) = lstN24_2
		lstN24(3) = lstN24_3
		lstN24(4) = lstN24_4
		lstN24(5) = lstN24_5
		lstN24(6) = lstN24_6
		lstN24(7) = lstN24_7
		lstN25(0) = lstN25_0
		lstN25(1) = lstN25_1
		lstN25(2) = lstN25_2
		lstN25(3) = lstN25_3
		lstN25(4) = lstN25_4
		lstN25(5) = lstN25_5
		lstN25(6) = lstN25_6
		lstN25(7) = lstN25_7
		lstN26(0) = lstN26_0
		lstN26(1) = lstN26_1
		lstN26(2) = lstN26_2
		lstN26(3) = lstN26_3
		lstN26(4) = lstN26_4
		lstN26(5) = lstN26_5
		lstN26(6) = lstN26_6
		lstN26(7) = lstN26_7
		lstN27(0) = lstN27_0
		lstN27(1) = lstN27_1
		lstN27(2) = lstN27_2
		lstN27(3) = lstN27_3
		lstN27(4) = lstN27_4
		lstN27(5) = lstN27_5
		lstN27(6) = lstN27_6
		lstN27(7) = lstN27_7
		lstN28(0) = lstN28_0
		lstN28(1) = lstN28_1
		lstN28(2) = lstN28_2
		lstN28(3) = lstN28_3
		lstN28(4) = lstN28_4
		lstN28(5) = lstN28_5
		lstN28(6) = lstN28_6
		lstN28(7) = lstN28_7
		lstN29(0) = lstN29_0
		lstN29(1) = lstN29_1
		lstN29(2) = lstN29_2
		lstN29(3) = lstN29_3
		lstN29(4) = lstN29_4
		lstN29(5) = lstN29_5
		lstN29(6) = lstN29_6
		lstN29(7) = lstN29_7
		lstN30(0) = lstN30_0
		lstN30(1) = lstN30_1
		lstN30(2) = lstN30_2
		lstN30(3) = lstN30_3
		lstN30(4) = lstN30_4
		lstN30(5) = lstN30_5
		lstN30(6) = lstN30_6
		lstN30(7) = lstN30_7
		lstN31(0) = lstN31_0
		lstN31(1) = lstN31_1
		lstN31(2) = lstN31_2
		lstN31(3) = lstN31_3
		lstN31(4) = lstN31_4
		lstN31(5) = lstN31_5
		lstN31(6) = lstN31_6
		lstN31(7) = lstN31_7
		lstN32(0) = lstN32_0
		lstN32(1) = lstN32_1
		lstN32(2) = lstN32_2
		lstN32(3) = lstN32_3
		lstN32(4) = lstN32_4
		lstN32(5) = lstN32_5
		lstN32(6) = lstN32_6
		lstN32(7) = lstN32_7
		lstN33(0) = lstN33_0
		lstN33(1) = lstN33_1
		lstN33(2) = lstN33_2
		lstN33(3) = lstN33_3
		lstN33(4) = lstN33_4
		lstN33(5) = lstN33_5
		lstN33(6) = lstN33_6
		lstN33(7) = lstN33_7
		lstN34(0) = lstN34_0
		lstN34(1) = lstN34_1
		lstN34(2) = lstN34_2
		lstN34(3) = lstN34_3
		lstN34(4) = lstN34_4
		lstN34(5) = lstN34_5
		lstN34(6) = lstN34_6
		lstN34(7) = lstN34_7
		lstN35(0) = lstN35_0
		lstN35(1) = lstN35_1
		lstN35(2) = lstN35_2
		lstN35(3) = lstN35_3
		lstN35(4) = lstN35_4
		lstN35(5) = lstN35_5
		lstN35(6) = lstN35_6
		lstN35(7) = lstN35_7
		lstN36(0) = lstN36_0
		lstN36(1) = lstN36_1
		lstN36(2) = lstN36_2
		lstN36(3) = lstN36_3
		lstN36(4) = lstN36_4
		lstN36(5) = lstN36_5
		lstN36(6) = lstN36_6
		lstN36(7) = lstN36_7
		lstN37(0) = lstN37_0
		lstN37(1) = lstN37_1
		lstN37(2) = lstN37_2
		lstN37(3) = lstN37_3
		lstN37(4) = lstN37_4
		lstN37(5) = lstN37_5
		lstN37(6) = lstN37_6
		lstN37(7) = lstN37_7
		lstN38(0) = lstN38_0
		lstN38(1) = lstN38_1
		lstN38(2) = lstN38_2
		lstN38(3) = lstN38_3
		lstN38(4) = lstN38_4
		lstN38(5) = lstN38_5
		lstN38(6) = lstN38_6
		lstN38(7) = lstN38_7
		lstN39(0) = lstN39_0
		lstN39(1) = lstN39_1
		lstN39(2) = lstN39_2
		lstN39(3) = lstN39_3
		lstN39(4) = lstN39_4
		lstN39(5) = lstN39_5
		lstN39(6) = lstN39_6
		lstN39(7) = lstN39_7
		lstN40(0) = lstN40_0
		lstN40(1) = lstN40_1
		lstN40(2) = lstN40_2
		lstN40(3) = lstN40_3
		lstN40(4) = lstN40_4
		lstN40(5) = lstN40_5
		lstN40(6) = lstN40_6
		lstN40(7) = lstN40_7
		lstN41(0) = lstN41_0
		lstN41(1) = lstN41_1
		lstN41(2) = lstN41_2
		lstN41(3) = lstN41_3
		lstN41(4) = lstN41_4
		lstN41(5) = lstN41_5
		lstN41(6) = lstN41_6
		lstN41(7) = lstN41_7
		lstN42(0) = lstN42_0
		lstN42(1) = lstN42_1
		lstN42(2) = lstN42_2
		lstN42(3) = lstN42_3
		lstN42(4) = lstN42_4
		lstN42(5) = lstN42_5
		lstN42(6) = lstN42_6
		lstN42(7) = lstN42_7
		lstN43(0) = lstN43_0
		lstN43(1) = lstN43_1
		lstN43(2) = lstN43_2
		lstN43(3) = lstN43_3
		lstN43(4) = lstN43_4
		lstN43(5) = lstN43_5
		lstN43(6) = lstN43_6
		lstN43(7) = lstN43_7
		lstN44(0) = lstN44_0
		lstN44(1) = lstN44_1
		lstN44(2) = lstN44_2
		lstN44(3) = lstN44_3
		lstN44(4) = lstN44_4
		lstN44(5) = lstN44_5
		lstN44(6) = lstN44_6
		lstN44(7) = lstN44_7
		lstN45(0) = lstN45_0
		lstN45(1) = lstN45_1
		lstN45(2) = lstN45_2
		lstN45(3) = lstN45_3
		lstN45(4) = lstN45_4
		lstN45(5) = lstN45_5
		lstN45(6) = lstN45_6
		lstN45(7) = lstN45_7
		lstN46(0) = lstN46_0
		lstN46(1) = lstN46_1
		lstN46(2) = lstN46_2
		lstN46(3) = lstN46_3
		lstN46(4) = lstN46_4
		lstN46(5) = lstN46_5
		lstN46(6) = lstN46_6
		lstN46(7) = lstN46_7
		lstN47(0) = lstN47_0
		lstN47(1) = lstN47_1
		lstN47(2) = lstN47_2
		lstN47(3) = lstN47_3
		lstN47(4) = lstN47_4
		lstN47(5) = lstN47_5
		lstN47(6) = lstN47_6
		lstN47(7) = lstN47_7
		lstN48(0) = lstN48_0
		lstN48(1) = lstN48_1
		lstN48(2) = lstN48_2
		lstN48(3) = lstN48_3
		lstN48(4) = lstN48_4
		lstN48(5) = lstN48_5
		lstN48(6) = lstN48_6
		lstN48(7) = lstN48_7
		lstN49(0) = lstN49_0
		lstN49(1) = lstN49_1
		lstN49(2) = lstN49_2
		lstN49(3) = lstN49_3
		lstN49(4) = lstN49_4
		lstN49(5) = lstN49_5
		lstN49(6) = lstN49_6
		lstN49(7) = lstN49_7
		' lstN50 is the last N array. It matches N50, the code in the final row, 162, of
		' flexNeedLen.
		lstN50(0) = lstN50_0
		lstN50(1) = lstN50_1
		lstN50(2) = lstN50_2
		lstN50(3) = lstN50_3
		lstN50(4) = lstN50_4
		lstN50(5) = lstN50_5
		lstN50(6) = lstN50_6
		lstN50(7) = lstN50_7
		
		' lstS0 to lstS30 follow the same eight-slot pattern. That gives 31 arrays, matching the
		' codes S0 to S30 in flexNeedLen, with 31 × 8 = 248 controls. The D, F and H codes get no
		' list arrays here.
		lstS0(0) = lstS0_0
		lstS0(1) = lstS0_1
		lstS0(2) = lstS0_2
		lstS0(3) = lstS0_3
		lstS0(4) = lstS0_4
		lstS0(5) = lstS0_5
		lstS0(6) = lstS0_6
		lstS0(7) = lstS0_7
		lstS1(0) = lstS1_0
		lstS1(1) = lstS1_1
		lstS1(2) = lstS1_2
		lstS1(3) = lstS1_3
		lstS1(4) = lstS1_4
		lstS1(5) = lstS1_5
		lstS1(6) = lstS1_6
		lstS1(7) = lstS1_7
		lstS2(0) = lstS2_0
		lstS2(1) = lstS2_1
		lstS2(2) = lstS2_2
		lstS2(3) = lstS2_3
		lstS2(4) = lstS2_4
		lstS2(5) = lstS2_5
		lstS2(6) = lstS2_6
		lstS2(7) = lstS2_7
		lstS3(0) = lstS3_0
		lstS3(1) = lstS3_1
		lstS3(2) = lstS3_2
		lstS3(3) = lstS3_3
		lstS3(4) = lstS3_4
		lstS3(5) = lstS3_5
		lstS3(6) = lstS3_6
		lstS3(7) = lstS3_7
		lstS4(0) = lstS4_0
		lstS4(1) = lstS4_1
		lstS4(2) = lstS4_2
		lstS4(3) = lstS4_3
		lstS4(4) = lstS4_4
		lstS4(5) = lstS4_5
		lstS4(6) = lstS4_6
		lstS4(7) = lstS4_7
		lstS5(0) = lstS5_0
		lstS5(1) = lstS5_1
		lstS5(2) = lstS5_2
		lstS5(3) = lstS5_3
		lstS5(4) = lstS5_4
		lstS5(5) = lstS5_5
		lstS5(6) = lstS5_6
		lstS5(7) = lstS5_7
		lstS6(0) = lstS6_0
		lstS6(1) = lstS6_1
		lstS6(2) = lstS6_2
		lstS6(3) = lstS6_3
		lstS6(4) = lstS6_4
		lstS6(5) = lstS6_5
		lstS6(6) = lstS6_6
		lstS6(7) = lstS6_7
		lstS7(0) = lstS7_0
		lstS7(1) = lstS7_1
		lstS7(2) = lstS7_2
		lstS7(3) = lstS7_3
		lstS7(4) = lstS7_4
		lstS7(5) = lstS7_5
		lstS7(6) = lstS7_6
		lstS7(7) = lstS7_7
		lstS8(0) = lstS8_0
		lstS8(1) = lstS8_1
		lstS8(2) = lstS8_2
		lstS8(3) = lstS8_3
		lstS8(4) = lstS8_4
		lstS8(5) = lstS8_5
		lstS8(6) = lstS8_6
		lstS8(7) = lstS8_7
		lstS9(0) = lstS9_0
		lstS9(1) = lstS9_1
		lstS9(2) = lstS9_2
		lstS9(3) = lstS9_3
		lstS9(4) = lstS9_4
		lstS9(5) = lstS9_5
		lstS9(6) = lstS9_6
		lstS9(7) = lstS9_7
		' lstS10 begins the two-digit S names. As with the N arrays, the slot is the digit after
		' the last underscore.
		lstS10(0) = lstS10_0
		lstS10(1) = lstS10_1
		lstS10(2) = lstS10_2
		lstS10(3) = lstS10_3
		lstS10(4) = lstS10_4
		lstS10(5) = lstS10_5
		lstS10(6) = lstS10_6
		lstS10(7) = lstS10_7
		lstS11(0) = lstS11_0
		lstS11(1) = lstS11_1
		lstS11(2) = lstS11_2
		lstS11(3) = lstS11_3
		lstS11(4) = lstS11_4
		lstS11(5) = lstS11_5
		lstS11(6) = lstS11_6
		lstS11(7) = lstS11_7
		lstS12(0) = lstS12_0
		lstS12(1) = lstS12_1
		lstS12(2) = lstS12_2
		lstS12(3) = lstS12_3
		lstS12(4) = lstS12_4
		lstS12(5) = lstS12_5
		lstS12(6) = lstS12_6
		lstS12(7) = lstS12_7
		lstS13(0) = lstS13_0
		lstS13(1) = lstS13_1
		lstS13(2) = lstS13_2
		lstS13(3) = lstS13_3
		lstS13(4) = lstS13_4
		lstS13(5) = lstS13_5
		lstS13(6) = lstS13_6
		lstS13(7) = lstS13_7
		lstS14(0) = lstS14_0
		lstS14(1) = lstS14_1
		lstS14(2) = lstS14_2
		lstS14(3) = lstS14_3
		lstS14(4) = lstS14_4
		lstS14(5) = lstS14_5
		lstS14(6) = lstS14_6
		lstS14(7) = lstS14_7
		lstS15(0) = lstS15_0
		lstS15(1) = lstS15_1
		lstS15(2) = lstS15_2
		lstS15(3) = lstS15_3
		lstS15(4) = lstS15_4
		lstS15(5) = lstS15_5
		lstS15(6) = lstS15_6
		lstS15(7) = lstS15_7
		lstS16(0) = lstS16_0
		lstS16(1) = lstS16_1
		lstS16(2) = lstS16_2
		lstS16(3) = lstS16_3
		lstS16(4) = lstS16_4
		lstS16(5) = lstS16_5
		lstS16(6) = lstS16_6
		lstS16(7) = lstS16_7
		lstS17(0) = lstS17_0
		lstS17(1) = lstS17_1
		lstS17(2) = lstS17_2
		lstS17(3) = lstS17_3
		lstS17(4) = lstS17_4
		lstS17(5) = lstS17_5
		lstS17(6) = lstS17_6
		lstS17(7) = lstS17_7
		lstS18(0) = lstS18_0
		lstS18(1) = lstS18_1
		lstS18(2) = lstS18_2
		lstS18(3) = lstS18_3
		lstS18(4) = lstS18_4
		lstS18(5) = lstS18_5
		lstS18(6) = lstS18_6
		lstS18(7) = lstS18_7
		lstS19(0) = lstS19_0
		lstS19(1) = lstS19_1
		lstS19(2) = lstS19_2
		lstS19(3) = lstS19_3
		lstS19(4) = lstS19_4
		lstS19(5) = lstS19_5
		lstS19(6) = lstS19_6
		lstS19(7) = lstS19_7
		lstS20(0) = lstS20_0
		lstS20(1) = lstS20_1
		lstS20(2) = lstS20_2
		lstS20(3) = lstS20_3
		lstS20(4) = lstS20_4
		lstS20(5) = lstS20_5
		lstS20(6) = lstS20_6
		lstS20(7) = lstS20_7
		lstS21(0) = lstS21_0
		lstS21(1) = lstS21_1
		lstS21(2) = lstS21_2
		lstS21(3) = lstS21_3
		lstS21(4) = lstS21_4
		lstS21(5) = lstS21_5
		lstS21(6) = lstS21_6
		lstS21(7) = lstS21_7
		lstS22(0) = lstS22_0
		lstS22(1) = lstS22_1
		lstS22(2) = lstS22_2
		lstS22(3) = lstS22_3
		lstS22(4) = lstS22_4
		lstS22(5) = lstS22_5
		lstS22(6) = lstS22_6
		lstS22(7) = lstS22_7
		lstS23(0) = lstS23_0
		lstS23(1) = lstS23_1
		lstS23(2) = lstS23_2
		lstS23(3) = lstS23_3
		lstS23(4) = lstS23_4
		lstS23(5) = lstS23_5
		lstS23(6) = lstS23_6
		lstS23(7) = lstS23_7
		lstS24(0) = lstS24_0
		lstS24(1) = lstS24_1
		lstS24(2) = lstS24_2
		lstS24(3) = lstS24_3
		lstS24(4) = lstS24_4
		lstS24(5) = lstS24_5
		lstS24(6) = lstS24_6
		lstS24(7) = lstS24_7
		lstS25(0) = lstS25_0
		lstS25(1) = lstS25_1
		lstS25(2) = lstS25_2
		lstS25(3) = lstS25_3
		lstS25(4) = lstS25_4
		lstS25(5) = lstS25_5
		lstS25(6) = lstS25_6
		lstS25(7) = lstS25_7
		lstS26(0) = lstS26_0
		lstS26(1) = lstS26_1
		lstS26(2) = lstS26_2
		lstS26(3) = lstS26_3
		lstS26(4) = lstS26_4
		lstS26(5) = lstS26_5
		lstS26(6) = lstS26_6
		lstS26(7) = lstS26_7
		lstS27(0) = lstS27_0
		lstS27(1) = lstS27_1
		lstS27(2) = lstS27_2
		lstS27(3) = lstS27_3
		lstS27(4) = lstS27_4
		lstS27(5) = lstS27_5
		lstS27(6) = lstS27_6
		lstS27(7) = lstS27_7
		lstS28(0) = lstS28_0
		lstS28(1) = lstS28_1
		lstS28(2) = lstS28_2
		lstS28(3) = lstS28_3
		lstS28(4) = lstS28_4
		lstS28(5) = lstS28_5
		lstS28(6) = lstS28_6
		lstS28(7) = lstS28_7
		lstS29(0) = lstS29_0
		lstS29(1) = lstS29_1
		lstS29(2) = lstS29_2
		lstS29(3) = lstS29_3
		lstS29(4) = lstS29_4
		lstS29(5) = lstS29_5
		lstS29(6) = lstS29_6
		lstS29(7) = lstS29_7
		' lstS30 is the last S array and matches S30, which sits at row 142 of flexNeedLen.
		lstS30(0) = lstS30_0
		lstS30(1) = lstS30_1
		lstS30(2) = lstS30_2
		lstS30(3) = lstS30_3
		lstS30(4) = lstS30_4
		lstS30(5) = lstS30_5
		lstS30(6) = lstS30_6
		lstS30(7) = lstS30_7
		
		' The _ID arrays mirror lstN0 to lstN50 slot for slot. lstNn_ID(k) is the companion of
		' lstNn(k), so both arrays for a given n must be filled in the same order.
		lstN0_ID(0) = lstN0_ID_0
		lstN0_ID(1) = lstN0_ID_1
		lstN0_ID(2) = lstN0_ID_2
		lstN0_ID(3) = lstN0_ID_3
		lstN0_ID(4) = lstN0_ID_4
		lstN0_ID(5) = lstN0_ID_5
		lstN0_ID(6) = lstN0_ID_6
		lstN0_ID(7) = lstN0_ID_7
		lstN1_ID(0) = lstN1_ID_0
		lstN1_ID(1) = lstN1_ID_1
		lstN1_ID(2) = lstN1_ID_2
		lstN1_ID(3) = lstN1_ID_3
		lstN1_ID(4) = lstN1_ID_4
		lstN1_ID(5) = lstN1_ID_5
		lstN1_ID(6) = lstN1_ID_6
		lstN1_ID(7) = lstN1_ID_7
		lstN2_ID(0) = lstN2_ID_0
		lstN2_ID(1) = lstN2_ID_1
		lstN2_ID(2) = lstN2_ID_2
		lstN2_ID(3) = lstN2_ID_3
		lstN2_ID(4) = lstN2_ID_4
		lstN2_ID(5) = lstN2_ID_5
		lstN2_ID(6) = lstN2_ID_6
		lstN2_ID(7) = lstN2_ID_7
		lstN3_ID(0) = lstN3_ID_0
		lstN3_ID(1) = lstN3_ID_1
		lstN3_ID(2) = lstN3_ID_2
		lstN3_ID(3) = lstN3_ID_3
		lstN3_ID(4) = lstN3_ID_4
		lstN3_ID(5) = lstN3_ID_5
		lstN3_ID(6) = lstN3_ID_6
		lstN3_ID(7) = lstN3_ID_7
		lstN4_ID(0) = lstN4_ID_0
		lstN4_ID(1) = lstN4_ID_1
		lstN4_ID(2) = lstN4_ID_2
		lstN4_ID(3) = lstN4_ID_3
		lstN4_ID(4) = lstN4_ID_4
		lstN4_ID(5) = lstN4_ID_5
		lstN4_ID(6) = lstN4_ID_6
		lstN4_ID(7) = lstN4_ID_7
		lstN5_ID(0) = lstN5_ID_0
		lstN5_ID(1) = lstN5_ID_1
		lstN5_ID(2) = lstN5_ID_2
		lstN5_ID(3) = lstN5_ID_3
		lstN5_ID(4) = lstN5_ID_4
		lstN5_ID(5) = lstN5_ID_5
		lstN5_ID(6) = lstN5_ID_6
		lstN5_ID(7) = lstN5_ID_7
		lstN6_ID(0) = lstN6_ID_0
		lstN6_ID(1) = lstN6_ID_1
		lstN6_ID(2) = lstN6_ID_2
		lstN6_ID(3) = lstN6_ID_3
		lstN6_ID(4) = lstN6_ID_4
		lstN6_ID(5) = lstN6_ID_5
		lstN6_ID(6) = lstN6_ID_6
		lstN6_ID(7) = lstN6_ID_7
		lstN7_ID(0) = lstN7_ID_0
		lstN7_ID(1) = lstN7_ID_1
		lstN7_ID(2) = lstN7_ID_2
		lstN7_ID(3) = lstN7_ID_3
		lstN7_ID(4) = lstN7_ID_4
		lstN7_ID(5) = lstN7_ID_5
		lstN7_ID(6) = lstN7_ID_6
		lstN7_ID(7) = lstN7_ID_7
		lstN8_ID(0) = lstN8_ID_0
		lstN8_ID(1) = lstN8_ID_1
		lstN8_ID(2) = lstN8_ID_2
		lstN8_ID(3) = lstN8_ID_3
		lstN8_ID(4) = lstN8_ID_4
		lstN8_ID(5) = lstN8_ID_5
		lstN8_ID(6) = lstN8_ID_6
		lstN8_ID(7) = lstN8_ID_7
		lstN9_ID(0) = lstN9_ID_0
		lstN9_ID(1) = lstN9_ID_1
		lstN9_ID(2) = lstN9_ID_2
		lstN9_ID(3) = lstN9_ID_3
		lstN9_ID(4) = lstN9_ID_4
		lstN9_ID(5) = lstN9_ID_5
		lstN9_ID(6) = lstN9_ID_6
		lstN9_ID(7) = lstN9_ID_7
		' lstN10_ID pairs with lstN10 slot for slot, as every _ID array pairs with its list array.
		lstN10_ID(0) = lstN10_ID_0
		lstN10_ID(1) = lstN10_ID_1
		lstN10_ID(2) = lstN10_ID_2
		lstN10_ID(3) = lstN10_ID_3
		lstN10_ID(4) = lstN10_ID_4
		lstN10_ID(5) = lstN10_ID_5
		lstN10_ID(6) = lstN10_ID_6
		lstN10_ID(7) = lstN10_ID_7
		lstN11_ID(0) = lstN11_ID_0
		lstN11_ID(1) = lstN11_ID_1
		lstN11_ID(2) = lstN11_ID_2
		lstN11_ID(3) = lstN11_ID_3
		lstN11_ID(4) = lstN11_ID_4
		lstN11_ID(5) = lstN11_ID_5
		lstN11_ID(6) = lstN11_ID_6
		lstN11_ID(7) = lstN11_ID_7
		lstN12_ID(0) = lstN12_ID_0
		lstN12_ID(1) = lstN12_ID_1
		lstN12_ID(2) = lstN12_ID_2
		lstN12_ID(3) = lstN12_ID_3
		lstN12_ID(4) = lstN12_ID_4
		lstN12_ID(5) = lstN12_ID_5
		lstN12_ID(6) = lstN12_ID_6
		lstN12_ID(7) = lstN12_ID_7
		lstN13_ID(0) = lstN13_ID_0
		lstN13_ID(1) = lstN13_ID_1
		lstN13_ID(2) = lstN13_ID_2
		lstN13_ID(3) = lstN13_ID_3
		lstN13_ID(4) = lstN13_ID_4
		lstN13_ID(5) = lstN13_ID_5
		lstN13_ID(6) = lstN13_ID_6
		lstN13_ID(7) = lstN13_ID_7
		lstN14_ID(0) = lstN14_ID_0
		lstN14_ID(1) = lstN14_ID_1
		lstN14_ID(2) = lstN14_ID_2
		lstN14_ID(3) = lstN14_ID_3
		lstN14_ID(4) = lstN14_ID_4
		lstN14_ID(5) = lstN14_ID_5
		lstN14_ID(6) = lstN14_ID_6
		lstN14_ID(7) = lstN14_ID_7
		lstN15_ID(0) = lstN15_ID_0
		lstN15_ID(1) = lstN15_ID_1
		lstN15_ID(2) = lstN15_ID_2
		lstN15_ID(3) = lstN15_ID_3
		lstN15_ID(4) = lstN15_ID_4
		lstN15_ID(5) = lstN15_ID_5
		lstN15_ID(6) = lstN15_ID_6
		lstN15_ID(7) = lstN15_ID_7
		lstN16_ID(0) = lstN16_ID_0
		lstN16_ID(1) = lstN16_ID_1
		lstN16_ID(2) = lstN16_ID_2
		lstN16_ID(3) = lstN16_ID_3
		lstN16_ID(4) = lstN16_ID_4
		lstN16_ID(5) = lstN16_ID_5
		lstN16_ID(6) = lstN16_ID_6
		lstN16_ID(7) = lstN16_ID_7
		lstN17_ID(0) = lstN17_ID_0
		lstN17_ID(1) = lstN17_ID_1
		lstN17_ID(2) = lstN17_ID_2
		lstN17_ID(3) = lstN17_ID_3
		lstN17_ID(4) = lstN17_ID_4
		lstN17_ID(5) = lstN17_ID_5
		lstN17_ID(6) = lstN17_ID_6
		lstN17_ID(7) = lstN17_ID_7
		lstN18_ID(0) = lstN18_ID_0
		lstN18_ID(1) = lstN18_ID_1
		lstN18_ID(2) = lstN18_ID_2
		lstN18_ID(3) = lstN18_ID_3
		lstN18_ID(4) = lstN18_ID_4
		lstN18_ID(5) = lstN18_ID_5
		lstN18_ID(6) = lstN18_ID_6
		lstN18_ID(7) = lstN18_ID_7
		lstN19_ID(0) = lstN19_ID_0
		lstN19_ID(1) = lstN19_ID_1
		lstN19_ID(2) = lstN19_ID_2
		lstN19_ID(3) = lstN19_ID_3
		lstN19_ID(4) = lstN19_ID_4
		lstN19_ID(5) = lstN19_ID_5
		lstN19_ID(6) = lstN19_ID_6
		lstN19_ID(7) = lstN19_ID_7
		lstN20_ID(0) = lstN20_ID_0
		lstN20_ID(1) = lstN20_ID_1
		lstN20_ID(2) = lstN20_ID_2
		lstN20_ID(3) = lstN20_ID_3
		lstN20_ID(4) = lstN20_ID_4
		lstN20_ID(5) = lstN20_ID_5
		lstN20_ID(6) = lstN20_ID_6
		lstN20_ID(7) = lstN20_ID_7
		lstN21_ID(0) = lstN21_ID_0
		lstN21_ID(1) = lstN21_ID_1
		lstN21_ID(2) = lstN21_ID_2
		lstN21_ID(3) = lstN21_ID_3
		lstN21_ID(4) = lstN21_ID_4
		lstN21_ID(5) = lstN21_ID_5
		lstN21_ID(6) = lstN21_ID_6
		lstN21_ID(7) = lstN21_ID_7
		lstN22_ID(0) = lstN22_ID_0
		lstN22_ID(1) = lstN22_ID_1
		lstN22_ID(2) = lstN22_ID_2
		lstN22_ID(3) = lstN22_ID_3
		lstN22_ID(4) = lstN22_ID_4
		lstN22_ID(5) = lstN22_ID_5
		lstN22_ID(6) = lstN22_ID_6
		lstN22_ID(7) = lstN22_ID_7
		lstN23_ID(0) = lstN23_ID_0
		lstN23_ID(1) = lstN23_ID_1
		lstN23_ID(2) = lstN23_ID_2
		lstN23_ID(3) = lstN23_ID_3
		lstN23_ID(4) = lstN23_ID_4
		lstN23_ID(5) = lstN23_ID_5
		lstN23_ID(6) = lstN23_ID_6
		lstN23_ID(7) = lstN23_ID_7
		lstN24_ID(0) = lstN24_ID_0
		lstN24_ID(1) = lstN24_ID_1
		lstN24_ID(2) = lstN24_ID_2
		lstN24_ID(3) = lstN24_ID_3
		lstN24_ID(4) = lstN24_ID_4
		lstN24_ID(5) = lstN24_ID_5
		lstN24_ID(6) = lstN24_ID_6
		lstN24_ID(7) = lstN24_ID_7
		lstN25_ID(0) = lstN25_ID_0
		lstN25_ID(1) = lstN25_ID_1
		lstN25_ID(2) = lstN25_ID_2
		lstN25_ID(3) = lstN25_ID_3
		lstN25_ID(4) = lstN25_ID_4
		lstN25_ID(5) = lstN25_ID_5
		lstN25_ID(6) = lstN25_ID_6
		lstN25_ID(7) = lstN25_ID_7
		lstN26_ID(0) = lstN26_ID_0
		lstN26_ID(1) = lstN26_ID_1
		lstN26_ID(2) = lstN26_ID_2
		lstN26_ID(3) = lstN26_ID_3
		lstN26_ID(4) = lstN26_ID_4
		lstN26_ID(5) = lstN26_ID_5
		lstN26_ID(6) = lstN26_ID_6
		lstN26_ID(7) = lstN26_ID_7
		lstN27_ID(0) = lstN27_ID_0
		lstN27_ID(1) = lstN27_ID_1
		lstN27_ID(2) = lstN27_ID_2
		lstN27_ID(3) = lstN27_ID_3
		lstN27_ID(4) = lstN27_ID_4
		lstN27_ID(5) = lstN27_ID_5
		lstN27_ID(6) = lstN27_ID_6
		lstN27_ID(7) = lstN27_ID_7
		lstN28_ID(0) = lstN28_ID_0
		lstN28_ID(1) = lstN28_ID_1
		lstN28_ID(2) = lstN28_ID_2
		lstN28_ID(3) = lstN28_ID_3
		lstN28_ID(4) = lstN28_ID_4
		lstN28_ID(5) = lstN28_ID_5
		lstN28_ID(6) = lstN28_ID_6
		lstN28_ID(7) = lstN28_ID_7
		lstN29_ID(0) = lstN29_ID_0
		lstN29_ID(1) = lstN29_ID_1
		lstN29_ID(2) = lstN29_ID_2
		lstN29_ID(3) = lstN29_ID_3
		lstN29_ID(4) = lstN29_ID_4
		lstN29_ID(5) = lstN29_ID_5
		lstN29_ID(6) = lstN29_ID_6
		lstN29_ID(7) = lstN29_ID_7
		lstN30_ID(0) = lstN30_ID_0
		lstN30_ID(1) = lstN30_ID_1
		lstN30_ID(2) = lstN30_ID_2
		lstN30_ID(3) = lstN30_ID_3
		lstN30_ID(4) = lstN30_ID_4
		lstN30_ID(5) = lstN30_ID_5
		lstN30_ID(6) = lstN30_ID_6
		lstN30_ID(7) = lstN30_ID_7
		lstN31_ID(0) = lstN31_ID_0
		lstN31_ID(1) = lstN31_ID_1
		lstN31_ID(2) = lstN31_ID_2
		lstN31_ID(3) = lstN31_ID_3
		lstN31_ID(4) = lstN31_ID_4
		lstN31_ID(5) = lstN31_ID_5
		lstN31_ID(6) = lstN31_ID_6
		lstN31_ID(7) = lstN31_ID_7
		lstN32_ID(0) = lstN32_ID_0
		lstN32_ID(1) = lstN32_ID_1
		lstN32_ID(2) = lstN32_ID_2
		lstN32_ID(3) = lstN32_ID_3
		lstN32_ID(4) = lstN32_ID_4
		lstN32_ID(5) = lstN32_ID_5
		lstN32_ID(6) = lstN32_ID_6
		lstN32_ID(7) = lstN32_ID_7
		lstN33_ID(0) = lstN33_ID_0
		lstN33_ID(1) = lstN33_ID_1
		lstN33_ID(2) = lstN33_ID_2
		lstN33_ID(3) = lstN33_ID_3
		lstN33_ID(4) = lstN33_ID_4
		lstN33_ID(5) = lstN33_ID_5
		lstN33_ID(6) = lstN33_ID_6
		lstN33_ID(7) = lstN33_ID_7
		lstN34_ID(0) = lstN34_ID_0
		lstN34_ID(1) = lstN34_ID_1
		lstN34_ID(2) = lstN34_ID_2
		lstN34_ID(3) = lstN34_ID_3
		lstN34_ID(4) = lstN34_ID_4
		lstN34_ID(5) = lstN34_ID_5
		lstN34_ID(6) = lstN34_ID_6
		lstN34_ID(7) = lstN34_ID_7
		lstN35_ID(0) = lstN35_ID_0
		lstN35_ID(1) = lstN35_ID_1
		lstN35_ID(2) = lstN35_ID_2
		lstN35_ID(3) = lstN35_ID_3
		lstN35_ID(4) = lstN35_ID_4
		lstN35_ID(5) = lstN35_ID_5
		lstN35_ID(6) = lstN35_ID_6
		lstN35_ID(7) = lstN35_ID_7
		lstN36_ID(0) = lstN36_ID_0
		lstN36_ID(1) = lstN36_ID_1
		lstN36_ID(2) = lstN36_ID_2
		lstN36_ID(3) = lstN36_ID_3
		lstN36_ID(4) = lstN36_ID_4
		lstN36_ID(5) = lstN36_ID_5
		lstN36_ID(6) = lstN36_ID_6
		lstN36_ID(7) = lstN36_ID_7
		lstN37_ID(0) = lstN37_ID_0
		lstN37_ID(1) = lstN37_ID_1
		lstN37_ID(2) = lstN37_ID_2
		lstN37_ID(3) = lstN37_ID_3
		lstN37_ID(4) = lstN37_ID_4
		lstN37_ID(5) = lstN37_ID_5
		lstN37_ID(6) = lstN37_ID_6
		lstN37_ID(7) = lstN37_ID_7
		lstN38_ID(0) = lstN38_ID_0
		lstN38_ID(1) = lstN38_ID_1
		lstN38_ID(2) = lstN38_ID_2
		lstN38_ID(3) = lstN38_ID_3
		lstN38_ID(4) = lstN38_ID_4
		lstN38_ID(5) = lstN38_ID_5
		lstN38_ID(6) = lstN38_ID_6
		lstN38_ID(7) = lstN38_ID_7
		lstN39_ID(0) = lstN39_ID_0
		lstN39_ID(1) = lstN39_ID_1
		lstN39_ID(2) = lstN39_ID_2
		lstN39_ID(3) = lstN39_ID_3
		lstN39_ID(4) = lstN39_ID_4
		lstN39_ID(5) = lstN39_ID_5
		lstN39_ID(6) = lstN39_ID_6
		lstN39_ID(7) = lstN39_ID_7
		lstN40_ID(0) = lstN40_ID_0
		lstN40_ID(1) = lstN40_ID_1
		lstN40_ID(2) = lstN40_ID_2
		lstN40_ID(3) = lstN40_ID_3
		lstN40_ID(4) = lstN40_ID_4
		lstN40_ID(5) = lstN40_ID_5
		lstN40_ID(6) = lstN40_ID_6
		lstN40_ID(7) = lstN40_ID_7
		lstN41_ID(0) = lstN41_ID_0
		lstN41_ID(1) = lstN41_ID_1
		lstN41_ID(2) = lstN41_ID_2
		lstN41_ID(3) = lstN41_ID_3
		lstN41_ID(4) = lstN41_ID_4
		lstN41_ID(5) = lstN41_ID_5
		lstN41_ID(6) = lstN41_ID_6
		lstN41_ID(7) = lstN41_ID_7
		lstN42_ID(0) = lstN42_ID_0
		lstN42_ID(1) = lstN42_ID_1
		lstN42_ID(2) = lstN42_ID_2
		lstN42_ID(3) = lstN42_ID_3
		lstN42_ID(4) = lstN42_ID_4
		lstN42_ID(5) = lstN42_ID_5
		lstN42_ID(6) = lstN42_ID_6
		lstN42_ID(7) = lstN42_ID_7
		lstN43_ID(0) = lstN43_ID_0
		lstN43_ID(1) = lstN43_ID_1
		lstN43_ID(2) = lstN43_ID_2
		lstN43_ID(3) = lstN43_ID_3
		lstN43_ID(4) = lstN43_ID_4
		lstN43_ID(5) = lstN43_ID_5
		lstN43_ID(6) = lstN43_ID_6
		lstN43_ID(7) = lstN43_ID_7
		lstN44_ID(0) = lstN44_ID_0
		lstN44_ID(1) = lstN44_ID_1
		lstN44_ID(2) = lstN44_ID_2
		lstN44_ID(3) = lstN44_ID_3
		lstN44_ID(4) = lstN44_ID_4
		lstN44_ID(5) = lstN44_ID_5
		lstN44_ID(6) = lstN44_ID_6
		lstN44_ID(7) = lstN44_ID_7
		lstN45_ID(0) = lstN45_ID_0
		lstN45_ID(1) = lstN45_ID_1
		lstN45_ID(2) = lstN45_ID_2
		lstN45_ID(3) = lstN45_ID_3
		lstN45_ID(4) = lstN45_ID_4
		lstN45_ID(5) = lstN45_ID_5
		lstN45_ID(6) = lstN45_ID_6
		lstN45_ID(7) = lstN45_ID_7
		lstN46_ID(0) = lstN46_ID_0
		lstN46_ID(1) = lstN46_ID_1
		lstN46_ID(2) = lstN46_ID_2
		lstN46_ID(3) = lstN46_ID_3
		lstN46_ID(4) = lstN46_ID_4
		lstN46_ID(5) = lstN46_ID_5
		lstN46_ID(6) = lstN46_ID_6
		lstN46_ID(7) = lstN46_ID_7
		lstN47_ID(0) = lstN47_ID_0
		lstN47_ID(1) = lstN47_ID_1
		lstN47_ID(2) = lstN47_ID_2
		lstN47_ID(3) = lstN47_ID_3
		lstN47_ID(4) = lstN47_ID_4
		lstN47_ID(5) = lstN47_ID_5
		lstN47_ID(6) = lstN47_ID_6
		lstN47_ID(7) = lstN47_ID_7
		lstN48_ID(0) = lstN48_ID_0
		lstN48_ID(1) = lstN48_ID_1
		lstN48_ID(2) = lstN48_ID_2
		lstN48_ID(3) = lstN48_ID_3
		lstN48_ID(4) = lstN48_ID_4
		lstN48_ID(5) = lstN48_ID_5
		lstN48_ID(6) = lstN48_ID_6
		lstN48_ID(7) = lstN48_ID_7
		lstN49_ID(0) = lstN49_ID_0
		lstN49_ID(1) = lstN49_ID_1
		lstN49_ID(2) = lstN49_ID_2
		lstN49_ID(3) = lstN49_ID_3
		lstN49_ID(4) = lstN49_ID_4
		lstN49_ID(5) = lstN49_ID_5
		lstN49_ID(6) = lstN49_ID_6
		lstN49_ID(7) = lstN49_ID_7
		' lstN50_ID completes the N companions, giving 408 _ID slots to match the 408 lstNn slots.
		lstN50_ID(0) = lstN50_ID_0
		lstN50_ID(1) = lstN50_ID_1
		lstN50_ID(2) = lstN50_ID_2
		lstN50_ID(3) = lstN50_ID_3
		lstN50_ID(4) = lstN50_ID_4
		lstN50_ID(5) = lstN50_ID_5
		lstN50_ID(6) = lstN50_ID_6
		lstN50_ID(7) = lstN50_ID_7
		
		' lstS0_ID to lstS30_ID mirror lstS0 to lstS30 in the same way, eight slots each, 0 to 7.
		lstS0_ID(0) = lstS0_ID_0
		lstS0_ID(1) = lstS0_ID_1
		lstS0_ID(2) = lstS0_ID_2
		lstS0_ID(3) = lstS0_ID_3
		lstS0_ID(4) = lstS0_ID_4
		lstS0_ID(5) = lstS0_ID_5
		lstS0_ID(6) = lstS0_ID_6
		lstS0_ID(7) = lstS0_ID_7
		lstS1_ID(0) = lstS1_ID_0
		lstS1_ID(1) = lstS1_ID_1
		lstS1_ID(2) = lstS1_ID_2
		lstS1_ID(3) = lstS1_ID_3
		lstS1_ID(4) = lstS1_ID_4
		lstS1_ID(5) = lstS1_ID_5
		lstS1_ID(6) = lstS1_ID_6
		lstS1_ID(7) = lstS1_ID_7
		lstS2_ID(0) = lstS2_ID_0
		lstS2_ID(1) = lstS2_ID_1
		lstS2_ID(2) = lstS2_ID_2
		lstS2_ID(3) = lstS2_ID_3
		lstS2_ID(4) = lstS2_ID_4
		lstS2_ID(5) = lstS2_ID_5
		lstS2_ID(6) = lstS2_ID_6
		lstS2_ID(7) = lstS2_ID_7
		lstS3_ID(0) = lstS3_ID_0
		lstS3_ID(1) = lstS3_ID_1
		lstS3_ID(2) = lstS3_ID_2
		lstS3_ID(3) = lstS3_ID_3
		lstS3_ID(4) = lstS3_ID_4
		lstS3_ID(5) = lstS3_ID_5
		lstS3_ID(6) = lstS3_ID_6
		lstS3_ID(7) = lstS3_ID_7
		lstS4_ID(0) = lstS4_ID_0
		lstS4_ID(1) = lstS4_ID_1
		lstS4_ID(2) = lstS4_ID_2
		lstS4_ID(3) = lstS4_ID_3
		lstS4_ID(4) = lstS4_ID_4
		lstS4_ID(5) = lstS4_ID_5
		lstS4_ID(6) = lstS4_ID_6
		lstS4_ID(7) = lstS4_ID_7
		lstS5_ID(0) = lstS5_ID_0
		lstS5_ID(1) = lstS5_ID_1
		lstS5_ID(2) = lstS5_ID_2
		lstS5_ID(3) = lstS5_ID_3
		lstS5_ID(4) = lstS5_ID_4
		lstS5_ID(5) = lstS5_ID_5
		lstS5_ID(6) = lstS5_ID_6
		lstS5_ID(7) = lstS5_ID_7
		lstS6_ID(0) = lstS6_ID_0
		lstS6_ID(1) = lstS6_ID_1
		lstS6_ID(2) = lstS6_ID_2
		lstS6_ID(3) = lstS6_ID_3
		lstS6_ID(4) = lstS6_ID_4
		lstS6_ID(5) = lstS6_ID_5
		lstS6_ID(6) = lstS6_ID_6
		lstS6_ID(7) = lstS6_ID_7
		lstS7_ID(0) = lstS7_ID_0
		lstS7_ID(1) = lstS7_ID_1
		lstS7_ID(2) = lstS7_ID_2
		lstS7_ID(3) = lstS7_ID_3
		lstS7_ID(4) = lstS7_ID_4
		lstS7_ID(5) = lstS7_ID_5
		lstS7_ID(6) = lstS7_ID_6
		lstS7_ID(7) = lstS7_ID_7
		lstS8_ID(0) = lstS8_ID_0
		lstS8_ID(1) = lstS8_ID_1
		lstS8_ID(2) = lstS8_ID_2
		lstS8_ID(3) = lstS8_ID_3
		lstS8_ID(4) = lstS8_ID_4
		lstS8_ID(5) = lstS8_ID_5
		lstS8_ID(6) = lstS8_ID_6
		lstS8_ID(7) = lstS8_ID_7
		lstS9_ID(0) = lstS9_ID_0
		lstS9_ID(1) = lstS9_ID_1
		lstS9_ID(2) = lstS9_ID_2
		lstS9_ID(3) = lstS9_ID_3
		lstS9_ID(4) = lstS9_ID_4
		lstS9_ID(5) = lstS9_ID_5
		lstS9_ID(6) = lstS9_ID_6
		lstS9_ID(7) = lstS9_ID_7
		lstS10_ID(0) = lstS10_ID_0
		lstS10_ID(1) = lstS10_ID_1
		lstS10_ID(2) = lstS10_ID_2
		lstS10_ID(3) = lstS10_ID_3
		lstS10_ID(4) = lstS10_ID_4
		lstS10_ID(5) = lstS10_ID_5
		lstS10_ID(6) = lstS10_ID_6
		lstS10_ID(7) = lstS10_ID_7
		lstS11_ID(0) = lstS11_ID_0
		lstS11_ID(1) = lstS11_ID_1
		lstS11_ID(2) = lstS11_ID_2
		lstS11_ID(3) = lstS11_ID_3
		lstS11_ID(4) = lstS11_ID_4
		lstS11_ID(5) = lstS11_ID_5
		lstS11_ID(6) = lstS11_ID_6
		lstS11_ID(7) = lstS11_ID_7
		lstS12_ID(0) = lstS12_ID_0
		lstS12_ID(1) = lstS12_ID_1
		lstS12_ID(2) = lstS12_ID_2
		lstS12_ID(3) = lstS12_ID_3
		lstS12_ID(4) = lstS12_ID_4
		lstS12_ID(5) = lstS12_ID_5
		lstS12_ID(6) = lstS12_ID_6
		lstS12_ID(7) = lstS12_ID_7
		lstS13_ID(0) = lstS13_ID_0
		lstS13_ID(1) = lstS13_ID_1
		lstS13_ID(2) = lstS13_ID_2
		lstS13_ID(3) = lstS13_ID_3
		lstS13_ID(4) = lstS13_ID_4
		lstS13_ID(5) = lstS13_ID_5
		lstS13_ID(6) = lstS13_ID_6
		lstS13_ID(7) = lstS13_ID_7
		lstS14_ID(0) = lstS14_ID_0
		lstS14_ID(1) = lstS14_ID_1
		lstS14_ID(2) = lstS14_ID_2
		lstS14_ID(3) = lstS14_ID_3
		lstS14_ID(4) = lstS14_ID_4
		lstS14_ID(5) = lstS14_ID_5
		lstS14_ID(6) = lstS14_ID_6
		lstS14_ID(7) = lstS14_ID_7
		lstS15_ID(0) = lstS15_ID_0
		lstS15_ID(1) = lstS15_ID_1
		lstS15_ID(2) = lstS15_ID_2
		lstS15_ID(3) = lstS15_ID_3
		lstS15_ID(4) = lstS15_ID_4
		lstS15_ID(5) = lstS15_ID_5
		lstS15_ID(6) = lstS15_ID_6
		lstS15_ID(7) = lstS15_ID_7
		lstS16_ID(0) = lstS16_ID_0
		lstS16_ID(1) = lstS16_ID_1
		lstS16_ID(2) = lstS16_ID_2
		lstS16_ID(3) = lstS16_ID_3
		lstS16_ID(4) = lstS16_ID_4
		lstS16_ID(5) = lstS16_ID_5
		lstS16_ID(6) = lstS16_ID_6
		lstS16_ID(7) = lstS16_ID_7
		lstS17_ID(0) = lstS17_ID_0
		lstS17_ID(1) = lstS17_ID_1
		lstS17_ID(2) = lstS17_ID_2
		lstS17_ID(3) = lstS17_ID_3
		lstS17_ID(4) = lstS17_ID_4
		lstS17_ID(5) = lstS17_ID_5
		lstS17_ID(6) = lstS17_ID_6
		lstS17_ID(7) = lstS17_ID_7
		lstS18_ID(0) = lstS18_ID_0
		lstS18_ID(1) = lstS18_ID_1
		lstS18_ID(2) = lstS18_ID_2
		lstS18_ID(3) = lstS18_ID_3
		lstS18_ID(4) = lstS18_ID_4
		lstS18_ID(5) = lstS18_ID_5
		lstS18_ID(6) = lstS18_ID_6
		lstS18_ID(7) = lstS18_ID_7
		lstS19_ID(0) = lstS19_ID_0
		lstS19_ID(1) = lstS19_ID_1
		lstS19_ID(2) = lstS19_ID_2
		lstS19_ID(3) = lstS19_ID_3
		lstS19_ID(4) = lstS19_ID_4
		lstS19_ID(5) = lstS19_ID_5
		lstS19_ID(6) = lstS19_ID_6
		lstS19_ID(7) = lstS19_ID_7
		lstS20_ID(0) = lstS20_ID_0
		lstS20_ID(1) = lstS20_ID_1
		lstS20_ID(2) = lstS20_ID_2
		lstS20_ID(3) = lstS20_ID_3
		lstS20_ID(4) = lstS20_ID_4
		lstS20_ID(5) = lstS20_ID_5
		lstS20_ID(6) = lstS20_ID_6
		lstS20_ID(7) = lstS20_ID_7
		lstS21_ID(0) = lstS21_ID_0
		lstS21_ID(1) = lstS21_ID_1
		lstS21_ID(2) = lstS21_ID_2
		lstS21_ID(3) = lstS21_ID_3
		lstS21_ID(4) = lstS21_ID_4
		lstS21_ID(5) = lstS21_ID_5
		lstS21_ID(6) = lstS21_ID_6
		lstS21_ID(7) = lstS21_ID_7
		lstS22_ID(0) = lstS22_ID_0
		lstS22_ID(1) = lstS22_ID_1
		lstS22_ID(2) = lstS22_ID_2
		lstS22_ID(3) = lstS22_ID_3
		lstS22_ID(4) = lstS22_ID_4
		lstS22_ID(5) = lstS22_ID_5
		lstS22_ID(6) = lstS22_ID_6
		lstS22_ID(7) = lstS22_ID_7
		lstS23_ID(0) = lstS23_ID_0
		lstS23_ID(1) = lstS23_ID_1
		lstS23_ID(2) = lstS23_ID_2
		lstS23_ID(3) = lstS23_ID_3
		lstS23_ID(4) = lstS23_ID_4
		lstS23_ID(5) = lstS23_ID_5
		lstS23_ID(6) = lstS23_ID_6
		lstS23_ID(7) = lstS23_ID_7
		lstS24_ID(0) = lstS24_ID_0
		lstS24_ID(1) = lstS24_ID_1
		lstS24_ID(2) = lstS24_ID_2
		lstS24_ID(3) = lstS24_ID_3
		lstS24_ID(4) = lstS24_ID_4
		lstS24_ID(5) = lstS24_ID_5
		lstS24_ID(6) = lstS24_ID_6
		lstS24_ID(7) = lstS24_ID_7
		lstS25_ID(0) = lstS25_ID_0
		lstS25_ID(1) = lstS25_ID_1
		lstS25_ID(2) = lstS25_ID_2
		lstS25_ID(3) = lstS25_ID_3
		lstS25_ID(4) = lstS25_ID_4
		lstS25_ID(5) = lstS25_ID_5
		lstS25_ID(6) = lstS25_ID_6
		lstS25_ID(7) = lstS25_ID_7
		lstS26_ID(0) = lstS26_ID_0
		lstS26_ID(1) = lstS26_ID_1
		lstS26_ID(2) = lstS26_ID_2
		lstS26_ID(3) = lstS26_ID_3
		lstS26_ID(4) = lstS26_ID_4
		lstS26_ID(5) = lstS26_ID_5
		lstS26_ID(6) = lstS26_ID_6
		lstS26_ID(7) = lstS26_ID_7
		lstS27_ID(0) = lstS27_ID_0
		lstS27_ID(1) = lstS27_ID_1
		lstS27_ID(2) = lstS27_ID_2
		lstS27_ID(3) = lstS27_ID_3
		lstS27_ID(4) = lstS27_ID_4
		lstS27_ID(5) = lstS27_ID_5
		lstS27_ID(6) = lstS27_ID_6
		lstS27_ID(7) = lstS27_ID_7
		lstS28_ID(0) = lstS28_ID_0
		lstS28_ID(1) = lstS28_ID_1
		lstS28_ID(2) = lstS28_ID_2
		lstS28_ID(3) = lstS28_ID_3
		lstS28_ID(4) = lstS28_ID_4
		lstS28_ID(5) = lstS28_ID_5
		lstS28_ID(6) = lstS28_ID_6
		lstS28_ID(7) = lstS28_ID_7
		lstS29_ID(0) = lstS29_ID_0
		lstS29_ID(1) = lstS29_ID_1
		lstS29_ID(2) = lstS29_ID_2
		lstS29_ID(3) = lstS29_ID_3
		lstS29_ID(4) = lstS29_ID_4
		lstS29_ID(5) = lstS29_ID_5
		lstS29_ID(6) = lstS29_ID_6
		lstS29_ID(7) = lstS29_ID_7
		' lstS30_ID is the last companion array, so 248 S-side _ID slots now match the 248 lstSn
		' slots.
		lstS30_ID(0) = lstS30_ID_0
		lstS30_ID(1) = lstS30_ID_1
		lstS30_ID(2) = lstS30_ID_2
		lstS30_ID(3) = lstS30_ID_3
		lstS30_ID(4) = lstS30_ID_4
		lstS30_ID(5) = lstS30_ID_5
		lstS30_ID(6) = lstS30_ID_6
		' This last assignment completes 408 + 408 + 248 + 248 = 1,312 list slots. With the two
		' cmdCopy slots, 1,314 array entries are set in this method.
		lstS30_ID(7) = lstS30_ID_7
		
		'↑必要長計算書↑
		'■フレックス設定
		With flexNeedLen
			.Rows.Count = 68
			' The count ends at 163: header row 0 plus data rows 1 to 162, one per type code set
			' below. The codes are D0–D30 (31), F0–F30 plus F2TF (32), H0, H1 and H16–H30 (17),
			' N0–N50 (51) and S0–S30 (31): 31 + 32 + 17 + 51 + 31 = 162. Adding a code means
			' raising this count, or SetData on the new row index will fall outside the grid.
			.Rows.Count = 163
			' The 19 columns are laid out as follows: 0 holds the hidden type code, 1 the type
			' name, 2 to 9 eight diameters, 10 a narrow spacer, and 11 to 18 the same eight
			' diameters again.
			.Cols.Count = 19
			' Row 0 is the only fixed row, so the diameter captions stay in view while the 162
			' code rows scroll beneath them.
			.Rows.Fixed = 1
			' With two fixed columns, the code and the name stay in place while the sixteen
			' diameter columns scroll.
			.Cols.Fixed = 2
			
			' Row 0 of the hidden code column gets a blank caption.
			.SetData(0, 0, "")
			.SetData(0, 1, "ﾀﾞｸﾄ種類")
			' The diameter captions run from large to small, φ300 down to φ50. Columns 11 to 18
			' repeat them in the same order, so column c and column c + 9 carry the same diameter;
			' for example, columns 4 and 13 are both φ200.
			.SetData(0, 2, "φ300")
			.SetData(0, 3, "φ250")
			.SetData(0, 4, "φ200")
			.SetData(0, 5, "φ150")
			.SetData(0, 6, "φ125")
			.SetData(0, 7, "φ100")
			.SetData(0, 8, "φ75")
			.SetData(0, 9, "φ50")
			' Column 10 gets a blank caption and one width unit, so it separates the two diameter
			' blocks.
			.SetData(0, 10, "  ")
			' The second block starts at column 11, one past the spacer, so each of its columns is
			' its first-block partner plus 9.
			.SetData(0, 11, "φ300")
			.SetData(0, 12, "φ250")
			.SetData(0, 13, "φ200")
			.SetData(0, 14, "φ150")
			.SetData(0, 15, "φ125")
			.SetData(0, 16, "φ100")
			.SetData(0, 17, "φ75")
			.SetData(0, 18, "φ50")
			
			' A width of 0 hides the code column while keeping its values in the grid for lookups
			' by code.
			.Cols(0).WidthDisplay = 0
			.Cols(0).WidthDisplay = 0
			' All widths are multiples of lblDummy.Width, so the grid scales with that label. For
			' example, if lblDummy is 8 pixels wide, column 1 is 96 pixels, each diameter column
			' is 24 and the spacer is 8.
			.Cols(1).WidthDisplay = lblDummy.Width * 12
			' In width units the name column takes 12, the sixteen diameter columns 3 each and the
			' spacer 1, for 12 + 48 + 1 = 61 units in all. With an 8-pixel lblDummy that is 488
			' pixels.
			.Cols(2).WidthDisplay = lblDummy.Width * 3
			.Cols(3).WidthDisplay = lblDummy.Width * 3
			.Cols(4).WidthDisplay = lblDummy.Width * 3
			.Cols(5).WidthDisplay = lblDummy.Width * 3
			.Cols(6).WidthDisplay = lblDummy.Width * 3
			.Cols(7).WidthDisplay = lblDummy.Width * 3
			.Cols(8).WidthDisplay = lblDummy.Width * 3
			.Cols(9).WidthDisplay = lblDummy.Width * 3
			.Cols(10).WidthDisplay = lblDummy.Width * 1
			.Cols(11).WidthDisplay = lblDummy.Width * 3
			.Cols(12).WidthDisplay = lblDummy.Width * 3
			.Cols(13).WidthDisplay = lblDummy.Width * 3
			.Cols(14).WidthDisplay = lblDummy.Width * 3
			.Cols(15).WidthDisplay = lblDummy.Width * 3
			.Cols(16).WidthDisplay = lblDummy.Width * 3
			.Cols(17).WidthDisplay = lblDummy.Width * 3
			.Cols(18).WidthDisplay = lblDummy.Width * 3
			
			' Selection is per cell with no focus rectangle drawn, and users may resize columns
			' but not rows.
			.SelectionMode = SelectionModeEnum.Cell
			.FocusRect = FocusRectEnum.None
			' The user cannot resize rows, so the zero height given to row 5 further down cannot
			' be dragged open.
			.AllowResizing = AllowResizingEnum.Columns
			
			' Column 0 holds the type code of each row, and the rows are not grouped by letter.
			' D0–D2 come first, then F0, F2TF and F1, and the later blocks follow in the order
			' written. Inserting or moving a code here shifts the row index of every code below
			' it, so the caption list in column 1 has to move with it.
			.SetData(1, 0, "D0")
			.SetData(2, 0, "D1")
			.SetData(3, 0, "D2")
			.SetData(4, 0, "F0")
			' F2TF sits between F0 and F1 at row 5. Row 5 is the row whose height is set to 0
			' further down when eco mode is off.
			.SetData(5, 0, "F2TF")
			.SetData(6, 0, "F1")
			' Rows 7 to 13 interleave three short runs: N0 to N2 at rows 7 to 9, H0 and H1 at 10
			' and 11, and S0 and S1 at 12 and 13.
			.SetData(7, 0, "N0")
			.SetData(8, 0, "N1")
			.SetData(9, 0, "N2")
			.SetData(10, 0, "H0")
			.SetData(11, 0, "H1")
			.SetData(12, 0, "S0")
			.SetData(13, 0, "S1")
			' D3 and D4 pick up the D series again at rows 14 and 15, after the mixed block of
			' rows 1 to 13.
			.SetData(14, 0, "D3")
			.SetData(15, 0, "D4")
			.SetData(16, 0, "N3")
			.SetData(17, 0, "N4")
			' F2 at row 18 is a separate code from F2TF at row 5, so a lookup must match the whole
			' code text.
			.SetData(18, 0, "F2")
			.SetData(19, 0, "F3")
			' D5 to D15 fill rows 20 to 30 without a gap, so row = number + 15 in this run. For
			' example, D10 is at row 25.
			.SetData(20, 0, "D5")
			.SetData(21, 0, "D6")
			.SetData(22, 0, "D7")
			.SetData(23, 0, "D8")
			.SetData(24, 0, "D9")
			.SetData(25, 0, "D10")
			.SetData(26, 0, "D11")
			.SetData(27, 0, "D12")
			.SetData(28, 0, "D13")
			.SetData(29, 0, "D14")
			.SetData(30, 0, "D15")
			' F4 to F15 fill rows 31 to 42, so row = number + 27. For example, F10 is at row 37.
			.SetData(31, 0, "F4")
			.SetData(32, 0, "F5")
			.SetData(33, 0, "F6")
			.SetData(34, 0, "F7")
			.SetData(35, 0, "F8")
			.SetData(36, 0, "F9")
			.SetData(37, 0, "F10")
			.SetData(38, 0, "F11")
			.SetData(39, 0, "F12")
			.SetData(40, 0, "F13")
			.SetData(41, 0, "F14")
			.SetData(42, 0, "F15")
			' N5 to N15 fill rows 43 to 53, so row = number + 38. For example, N12 is at row 50.
			.SetData(43, 0, "N5")
			.SetData(44, 0, "N6")
			.SetData(45, 0, "N7")
			.SetData(46, 0, "N8")
			.SetData(47, 0, "N9")
			.SetData(48, 0, "N10")
			.SetData(49, 0, "N11")
			.SetData(50, 0, "N12")
			.SetData(51, 0, "N13")
			.SetData(52, 0, "N14")
			.SetData(53, 0, "N15")
			' S2 to S15 fill rows 54 to 67, so row = number + 52. For example, S9 is at row 61.
			.SetData(54, 0, "S2")
			.SetData(55, 0, "S3")
			.SetData(56, 0, "S4")
			.SetData(57, 0, "S5")
			.SetData(58, 0, "S6")
			.SetData(59, 0, "S7")
			.SetData(60, 0, "S8")
			.SetData(61, 0, "S9")
			.SetData(62, 0, "S10")
			.SetData(63, 0, "S11")
			.SetData(64, 0, "S12")
			.SetData(65, 0, "S13")
			.SetData(66, 0, "S14")
			.SetData(67, 0, "S15")
			' D16 to D30 fill rows 68 to 82, again with row = number + 52. For example, D20 is at
			' row 72.
			.SetData(68, 0, "D16")
			.SetData(69, 0, "D17")
			.SetData(70, 0, "D18")
			.SetData(71, 0, "D19")
			.SetData(72, 0, "D20")
			.SetData(73, 0, "D21")
			.SetData(74, 0, "D22")
			.SetData(75, 0, "D23")
			.SetData(76, 0, "D24")
			.SetData(77, 0, "D25")
			.SetData(78, 0, "D26")
			.SetData(79, 0, "D27")
			.SetData(80, 0, "D28")
			.SetData(81, 0, "D29")
			.SetData(82, 0, "D30")
			' N16 to N30 fill rows 83 to 97, so row = number + 67. For example, N25 is at row 92.
			.SetData(83, 0, "N16")
			.SetData(84, 0, "N17")
			.SetData(85, 0, "N18")
			.SetData(86, 0, "N19")
			.SetData(87, 0, "N20")
			.SetData(88, 0, "N21")
			.SetData(89, 0, "N22")
			.SetData(90, 0, "N23")
			.SetData(91, 0, "N24")
			.SetData(92, 0, "N25")
			.SetData(93, 0, "N26")
			.SetData(94, 0, "N27")
			.SetData(95, 0, "N28")
			.SetData(96, 0, "N29")
			.SetData(97, 0, "N30")
			' H16 to H30 fill rows 98 to 112, so row = number + 82. No row is set for H2 to H15.
			.SetData(98, 0, "H16")
			.SetData(99, 0, "H17")
			.SetData(100, 0, "H18")
			.SetData(101, 0, "H19")
			.SetData(102, 0, "H20")
			.SetData(103, 0, "H21")
			.SetData(104, 0, "H22")
			.SetData(105, 0, "H23")
			.SetData(106, 0, "H24")
			.SetData(107, 0, "H25")
			.SetData(108, 0, "H26")
			.SetData(109, 0, "H27")
			.SetData(110, 0, "H28")
			.SetData(111, 0, "H29")
			.SetData(112, 0, "H30")
			' F16 to F30 fill rows 113 to 127, so row = number + 97. For example, F20 is at row
			' 117.
			.SetData(113, 0, "F16")
			.SetData(114, 0, "F17")
			.SetData(115, 0, "F18")
			.SetData(116, 0, "F19")
			.SetData(117, 0, "F20")
			.SetData(118, 0, "F21")
			.SetData(119, 0, "F22")
			.SetData(120, 0, "F23")
			.SetData(121, 0, "F24")
			.SetData(122, 0, "F25")
			.SetData(123, 0, "F26")
			.SetData(124, 0, "F27")
			.SetData(125, 0, "F28")
			.SetData(126, 0, "F29")
			.SetData(127, 0, "F30")
			' S16 to S30 fill rows 128 to 142, so row = number + 112. For example, S30 is at row
			' 142.
			.SetData(128, 0, "S16")
			.SetData(129, 0, "S17")
			.SetData(130, 0, "S18")
			.SetData(131, 0, "S19")
			.SetData(132, 0, "S20")
			.SetData(133, 0, "S21")
			.SetData(134, 0, "S22")
			.SetData(135, 0, "S23")
			.SetData(136, 0, "S24")
			.SetData(137, 0, "S25")
			.SetData(138, 0, "S26")
			.SetData(139, 0, "S27")
			.SetData(140, 0, "S28")
			.SetData(141, 0, "S29")
			.SetData(142, 0, "S30")
			' N31 to N50 fill rows 143 to 162, twenty codes with row = number + 112. The last one
			' lands on row 162, the final row the count of 163 allows.
			.SetData(143, 0, "N31")
			.SetData(144, 0, "N32")
			.SetData(145, 0, "N33")
			.SetData(146, 0, "N34")
			.SetData(147, 0, "N35")
			.SetData(148, 0, "N36")
			.SetData(149, 0, "N37")
			.SetData(150, 0, "N38")
			.SetData(151, 0, "N39")
			.SetData(152, 0, "N40")
			.SetData(153, 0, "N41")
			.SetData(154, 0, "N42")
			.SetData(155, 0, "N43")
			.SetData(156, 0, "N44")
			.SetData(157, 0, "N45")
			.SetData(158, 0, "N46")
			.SetData(159, 0, "N47")
			.SetData(160, 0, "N48")
			.SetData(161, 0, "N49")
			.SetData(162, 0, "N50")
			
			' Column 1 shows the name looked up for the code in column 0 of the same row. The code
			' passed here must stay identical to the one set above for that row number, or the
			' caption will sit against the wrong code.
			.SetData(1, 1, SetCodeFiguretoName("DuctSyu", "D0"))
			.SetData(2, 1, SetCodeFiguretoName("DuctSyu", "D1"))
			.SetData(3, 1, SetCodeFiguretoName("DuctSyu", "D2"))
			.SetData(4, 1, SetCodeFiguretoName("DuctSyu", "F0"))
			' The F2TF name is filled whatever the eco mode is, so the row has its caption even
			' when it is hidden below.
			.SetData(5, 1, SetCodeFiguretoName("DuctSyu", "F2TF"))
			.SetData(6, 1, SetCodeFiguretoName("DuctSyu", "F1"))
			.SetData(7, 1, SetCodeFiguretoName("DuctSyu", "N0"))
			.SetData(8, 1, SetCodeFiguretoName("DuctSyu", "N1"))
			.SetData(9, 1, SetCodeFiguretoName("DuctSyu", "N2"))
			.SetData(10, 1, SetCodeFiguretoName("DuctSyu", "H0"))
			.SetData(11, 1, SetCodeFiguretoName("DuctSyu", "H1"))
			.SetData(12, 1, SetCodeFiguretoName("DuctSyu", "S0"))
			.SetData(13, 1, SetCodeFiguretoName("DuctSyu", "S1"))
			.SetData(14, 1, SetCodeFiguretoName("DuctSyu", "D3"))
			.SetData(15, 1, SetCodeFiguretoName("DuctSyu", "D4"))
			.SetData(16, 1, SetCodeFiguretoName("DuctSyu", "N3"))
			.SetData(17, 1, SetCodeFiguretoName("DuctSyu", "N4"))
			.SetData(18, 1, SetCodeFiguretoName("DuctSyu", "F2"))
			.SetData(19, 1, SetCodeFiguretoName("DuctSyu", "F3"))
			.SetData(20, 1, SetCodeFiguretoName("DuctSyu", "D5"))
			.SetData(21, 1, SetCodeFiguretoName("DuctSyu", "D6"))
			.SetData(22, 1, SetCodeFiguretoName("DuctSyu", "D7"))
			.SetData(23, 1, SetCodeFiguretoName("DuctSyu", "D8"))
			.SetData(24, 1, SetCodeFiguretoName("DuctSyu", "D9"))
			.SetData(25, 1, SetCodeFiguretoName("DuctSyu", "D10"))
			.SetData(26, 1, SetCodeFiguretoName("DuctSyu", "D11"))
			.SetData(27, 1, SetCodeFiguretoName("DuctSyu", "D12"))
			.SetData(28, 1, SetCodeFiguretoName("DuctSyu", "D13"))
			.SetData(29, 1, SetCodeFiguretoName("DuctSyu", "D14"))
			.SetData(30, 1, SetCodeFiguretoName("DuctSyu", "D15"))
			.SetData(31, 1, SetCodeFiguretoName("DuctSyu", "F4"))
			.SetData(32, 1, SetCodeFiguretoName("DuctSyu", "F5"))
			.SetData(33, 1, SetCodeFiguretoName("DuctSyu", "F6"))
			.SetData(34, 1, SetCodeFiguretoName("DuctSyu", "F7"))
			.SetData(35, 1, SetCodeFiguretoName("DuctSyu", "F8"))
			.SetData(36, 1, SetCodeFiguretoName("DuctSyu", "F9"))
			.SetData(37, 1, SetCodeFiguretoName("DuctSyu", "F10"))
			.SetData(38, 1, SetCodeFiguretoName("DuctSyu", "F11"))
			.SetData(39, 1, SetCodeFiguretoName("DuctSyu", "F12"))
			.SetData(40, 1, SetCodeFiguretoName("DuctSyu", "F13"))
			.SetData(41, 1, SetCodeFiguretoName("DuctSyu", "F14"))
			.SetData(42, 1, SetCodeFiguretoName("DuctSyu", "F15"))
			.SetData(43, 1, SetCodeFiguretoName("DuctSyu", "N5"))
			.SetData(44, 1, SetCodeFiguretoName("DuctSyu", "N6"))
			.SetData(45, 1, SetCodeFiguretoName("DuctSyu", "N7"))
			.SetData(46, 1, SetCodeFiguretoName("DuctSyu", "N8"))
			.SetData(47, 1, SetCodeFiguretoName("DuctSyu", "N9"))
			.SetData(48, 1, SetCodeFiguretoName("DuctSyu", "N10"))
			.SetData(49, 1, SetCodeFiguretoName("DuctSyu", "N11"))
			.SetData(50, 1, SetCodeFiguretoName("DuctSyu", "N12"))
			.SetData(51, 1, SetCodeFiguretoName("DuctSyu", "N13"))
			.SetData(52, 1, SetCodeFiguretoName("DuctSyu", "N14"))
			.SetData(53, 1, SetCodeFiguretoName("DuctSyu", "N15"))
			' The S2 to S15 names go into rows 54 to 67, the same rows that received those codes
			' in column 0.
			.SetData(54, 1, SetCodeFiguretoName("DuctSyu", "S2"))
			.SetData(55, 1, SetCodeFiguretoName("DuctSyu", "S3"))
			.SetData(56, 1, SetCodeFiguretoName("DuctSyu", "S4"))
			.SetData(57, 1, SetCodeFiguretoName("DuctSyu", "S5"))
			.SetData(58, 1, SetCodeFiguretoName("DuctSyu", "S6"))
			.SetData(59, 1, SetCodeFiguretoName("DuctSyu", "S7"))
			.SetData(60, 1, SetCodeFiguretoName("DuctSyu", "S8"))
			.SetData(61, 1, SetCodeFiguretoName("DuctSyu", "S9"))
			.SetData(62, 1, SetCodeFiguretoName("DuctSyu", "S10"))
			.SetData(63, 1, SetCodeFiguretoName("DuctSyu", "S11"))
			.SetData(64, 1, SetCodeFiguretoName("DuctSyu", "S12"))
			.SetData(65, 1, SetCodeFiguretoName("DuctSyu", "S13"))
			.SetData(66, 1, SetCodeFiguretoName("DuctSyu", "S14"))
			.SetData(67, 1, SetCodeFiguretoName("DuctSyu", "S15"))
			.SetData(68, 1, SetCodeFiguretoName("DuctSyu", "D16"))
			.SetData(69, 1, SetCodeFiguretoName("DuctSyu", "D17"))
			.SetData(70, 1, SetCodeFiguretoName("DuctSyu", "D18"))
			.SetData(71, 1, SetCodeFiguretoName("DuctSyu", "D19"))
			.SetData(72, 1, SetCodeFiguretoName("DuctSyu", "D20"))
			.SetData(73, 1, SetCodeFiguretoName("DuctSyu", "D21"))
			.SetData(74, 1, SetCodeFiguretoName("DuctSyu", "D22"))
			.SetData(75, 1, SetCodeFiguretoName("DuctSyu", "D23"))
			.SetData(76, 1, SetCodeFiguretoName("DuctSyu", "D24"))
			.SetData(77, 1, SetCodeFiguretoName("DuctSyu", "D25"))
			.SetData(78, 1, SetCodeFiguretoName("DuctSyu", "D26"))
			.SetData(79, 1, SetCodeFiguretoName("DuctSyu", "D27"))
			.SetData(80, 1, SetCodeFiguretoName("DuctSyu", "D28"))
			.SetData(81, 1, SetCodeFiguretoName("DuctSyu", "D29"))
			.SetData(82, 1, SetCodeFiguretoName("DuctSyu", "D30"))
			.SetData(83, 1, SetCodeFiguretoName("DuctSyu", "N16"))
			.SetData(84, 1, SetCodeFiguretoName("DuctSyu", "N17"))
			.SetData(85, 1, SetCodeFiguretoName("DuctSyu", "N18"))
			.SetData(86, 1, SetCodeFiguretoName("DuctSyu", "N19"))
			.SetData(87, 1, SetCodeFiguretoName("DuctSyu", "N20"))
			.SetData(88, 1, SetCodeFiguretoName("DuctSyu", "N21"))
			.SetData(89, 1, SetCodeFiguretoName("DuctSyu", "N22"))
			.SetData(90, 1, SetCodeFiguretoName("DuctSyu", "N23"))
			.SetData(91, 1, SetCodeFiguretoName("DuctSyu", "N24"))
			.SetData(92, 1, SetCodeFiguretoName("DuctSyu", "N25"))
			.SetData(93, 1, SetCodeFiguretoName("DuctSyu", "N26"))
			.SetData(94, 1, SetCodeFiguretoName("DuctSyu", "N27"))
			.SetData(95, 1, SetCodeFiguretoName("DuctSyu", "N28"))
			.SetData(96, 1, SetCodeFiguretoName("DuctSyu", "N29"))
			.SetData(97, 1, SetCodeFiguretoName("DuctSyu", "N30"))
			' The H names jump from H1 at row 11 straight to H16 at row 98, as the codes do.
			.SetData(98, 1, SetCodeFiguretoName("DuctSyu", "H16"))
			.SetData(99, 1, SetCodeFiguretoName("DuctSyu", "H17"))
			.SetData(100, 1, SetCodeFiguretoName("DuctSyu", "H18"))
			.SetData(101, 1, SetCodeFiguretoName("DuctSyu", "H19"))
			.SetData(102, 1, SetCodeFiguretoName("DuctSyu", "H20"))
			.SetData(103, 1, SetCodeFiguretoName("DuctSyu", "H21"))
			.SetData(104, 1, SetCodeFiguretoName("DuctSyu", "H22"))
			.SetData(105, 1, SetCodeFiguretoName("DuctSyu", "H23"))
			.SetData(106, 1, SetCodeFiguretoName("DuctSyu", "H24"))
			.SetData(107, 1, SetCodeFiguretoName("DuctSyu", "H25"))
			.SetData(108, 1, SetCodeFiguretoName("DuctSyu", "H26"))
			.SetData(109, 1, SetCodeFiguretoName("DuctSyu", "H27"))
			.SetData(110, 1, SetCodeFiguretoName("DuctSyu", "H28"))
			.SetData(111, 1, SetCodeFiguretoName("DuctSyu", "H29"))
			.SetData(112, 1, SetCodeFiguretoName("DuctSyu", "H30"))
			.SetData(113, 1, SetCodeFiguretoName("DuctSyu", "F16"))
			.SetData(114, 1, SetCodeFiguretoName("DuctSyu", "F17"))
			.SetData(115, 1, SetCodeFiguretoName("DuctSyu", "F18"))
			.SetData(116, 1, SetCodeFiguretoName("DuctSyu", "F19"))
			.SetData(117, 1, SetCodeFiguretoName("DuctSyu", "F20"))
			.SetData(118, 1, SetCodeFiguretoName("DuctSyu", "F21"))
			.SetData(119, 1, SetCodeFiguretoName("DuctSyu", "F22"))
			.SetData(120, 1, SetCodeFiguretoName("DuctSyu", "F23"))
			.SetData(121, 1, SetCodeFiguretoName("DuctSyu", "F24"))
			.SetData(122, 1, SetCodeFiguretoName("DuctSyu", "F25"))
			.SetData(123, 1, SetCodeFiguretoName("DuctSyu", "F26"))
			.SetData(124, 1, SetCodeFiguretoName("DuctSyu", "F27"))
			.SetData(125, 1, SetCodeFiguretoName("DuctSyu", "F28"))
			.SetData(126, 1, SetCodeFiguretoName("DuctSyu", "F29"))
			.SetData(127, 1, SetCodeFiguretoName("DuctSyu", "F30"))
			.SetData(128, 1, SetCodeFiguretoName("DuctSyu", "S16"))
			.SetData(129, 1, SetCodeFiguretoName("DuctSyu", "S17"))
			.SetData(130, 1, SetCodeFiguretoName("DuctSyu", "S18"))
			.SetData(131, 1, SetCodeFiguretoName("DuctSyu", "S19"))
			.SetData(132, 1, SetCodeFiguretoName("DuctSyu", "S20"))
			.SetData(133, 1, SetCodeFiguretoName("DuctSyu", "S21"))
			.SetData(134, 1, SetCodeFiguretoName("DuctSyu", "S22"))
			.SetData(135, 1, SetCodeFiguretoName("DuctSyu", "S23"))
			.SetData(136, 1, SetCodeFiguretoName("DuctSyu", "S24"))
			.SetData(137, 1, SetCodeFiguretoName("DuctSyu", "S25"))
			.SetData(138, 1, SetCodeFiguretoName("DuctSyu", "S26"))
			.SetData(139, 1, SetCodeFiguretoName("DuctSyu", "S27"))
			.SetData(140, 1, SetCodeFiguretoName("DuctSyu", "S28"))
			.SetData(141, 1, SetCodeFiguretoName("DuctSyu", "S29"))
			.SetData(142, 1, SetCodeFiguretoName("DuctSyu", "S30"))
			.SetData(143, 1, SetCodeFiguretoName("DuctSyu", "N31"))
			.SetData(144, 1, SetCodeFiguretoName("DuctSyu", "N32"))
			.SetData(145, 1, SetCodeFiguretoName("DuctSyu", "N33"))
			.SetData(146, 1, SetCodeFiguretoName("DuctSyu", "N34"))
			.SetData(147, 1, SetCodeFiguretoName("DuctSyu", "N35"))
			.SetData(148, 1, SetCodeFiguretoName("DuctSyu", "N36"))
			.SetData(149, 1, SetCodeFiguretoName("DuctSyu", "N37"))
			.SetData(150, 1, SetCodeFiguretoName("DuctSyu", "N38"))
			.SetData(151, 1, SetCodeFiguretoName("DuctSyu", "N39"))
			.SetData(152, 1, SetCodeFiguretoName("DuctSyu", "N40"))
			.SetData(153, 1, SetCodeFiguretoName("DuctSyu", "N41"))
			.SetData(154, 1, SetCodeFiguretoName("DuctSyu", "N42"))
			.SetData(155, 1, SetCodeFiguretoName("DuctSyu", "N43"))
			.SetData(156, 1, SetCodeFiguretoName("DuctSyu", "N44"))
			.SetData(157, 1, SetCodeFiguretoName("DuctSyu", "N45"))
			.SetData(158, 1, SetCodeFiguretoName("DuctSyu", "N46"))
			.SetData(159, 1, SetCodeFiguretoName("DuctSyu", "N47"))
			.SetData(160, 1, SetCodeFiguretoName("DuctSyu", "N48"))
			.SetData(161, 1, SetCodeFiguretoName("DuctSyu", "N49"))
			' Row 162 is the last cell filled in column 1. After this, every row from 1 to 162 has
			' both a code and a name.
			.SetData(162, 1, SetCodeFiguretoName("DuctSyu", "N50"))
			
			' This hides row 5 (F2TF) when gIni.intEcoMode is 0. A height of 0 only takes the
			' row out of view; the row and its cells still exist and can be read or written by
			' index.
			If gIni.intEcoMode = 0 Then
				' Any eco mode other than 0 leaves row 5 at its default height and so in view.
				.Rows(5).HeightDisplay = 0
			End If
			
		End With
		
		' These three back-colour styles are registered by name, white, pink and cyan, so that
		' cells can be given them later. None is applied to a cell in this method.
		With flexNeedLen.Styles
			'白
			Dim NewStyle As CellStyle = flexNeedLen.Styles.Add("WhiteStyle")
			NewStyle.BackColor = System.Drawing.Color.White
			'ピンク
			Dim NewStyle2 As CellStyle = flexNeedLen.Styles.Add("PinkStyle")
			NewStyle2.BackColor = System.Drawing.Color.Pink
			'シアン（水色）
			Dim NewStyle3 As CellStyle = flexNeedLen.Styles.Add("CyanStyle")
			NewStyle3.BackColor = System.Drawing.Color.Cyan
		End With
		
		'■フレックス設定
		With flexDuctList
			'行列数の設定
			.Rows.Count = 3
			' There are three rows: row 0 holds the captions, row 1 the totals line, and row 2 is
			' the only data row at start. Both of the first two rows are fixed, so only data rows
			' scroll.
			.Cols.Count = 13
			
			' With two fixed rows, item rows begin at index 2, not at 1 as in flexNeedLen.
			.Rows.Fixed = 2
			' With ten fixed columns, only columns 10 to 12 scroll. The part number, name, price
			' excluding tax, length, diameter and the first two quantity/amount pairs stay in
			' view.
			.Cols.Fixed = 10
			
			'タイトルの設定
			.SetData(0, 0, "")
			' Column 0 gets a blank caption and a zero width below, the same as the code column of
			' flexNeedLen.
			.SetData(0, 1, "品番")
			.SetData(0, 2, "品名")
			.SetData(0, 3, "価格（税抜）")
			.SetData(0, 4, "長さ")
			.SetData(0, 5, "ﾀﾞｸﾄ径")
			.SetData(0, 6, "数量")
			' Row 1 carries the totals label in column 6. The quantity and amount columns to its
			' right, 7 to 11, form the totals line.
			.SetData(1, 6, "合計→")
			' Columns 6 to 11 form three quantity/amount pairs: (6,7), (8,9) and (10,11). In row
			' 1, column 6 carries the totals label instead of a quantity.
			.SetData(0, 7, "金額")
			.SetData(0, 8, "数量")
			.SetData(0, 9, "金額")
			.SetData(0, 10, "数量")
			.SetData(0, 11, "金額")
			.Cols(0).WidthDisplay = 0
			' Fixed columns 1 to 9 take 6 + 8 + 5 + 2 + 3 + 3 + 4 + 2 + 4 = 37 units, and the
			' visible scrolling columns 10 and 11 add 6 more. With an 8-pixel lblDummy, the fixed
			' part is 296 pixels wide.
			.Cols(1).WidthDisplay = lblDummy.Width * 6
			.Cols(2).WidthDisplay = lblDummy.Width * 8
			.Cols(3).WidthDisplay = lblDummy.Width * 5
			.Cols(4).WidthDisplay = lblDummy.Width * 2
			.Cols(5).WidthDisplay = lblDummy.Width * 3
			.Cols(6).WidthDisplay = lblDummy.Width * 3
			.Cols(7).WidthDisplay = lblDummy.Width * 4
			.Cols(8).WidthDisplay = lblDummy.Width * 2
			.Cols(9).WidthDisplay = lblDummy.Width * 4
			.Cols(10).WidthDisplay = lblDummy.Width * 2
			.Cols(11).WidthDisplay = lblDummy.Width * 4
			' Column 12 has no caption and a width of 0, so it is kept out of view.
			.Cols(12).WidthDisplay = 0
			
			' Selection, focus and resizing follow the same settings as flexNeedLen.
			.SelectionMode = SelectionModeEnum.Cell
			.FocusRect = FocusRectEnum.None
			.AllowResizing = AllowResizingEnum.Columns
			
			Dim stl As CellStyle
			Dim rng As CellRange
			' Code that applies this style by name must use "Blue"; the colour it sets is green.
			stl = .Styles.Add("Blue")
			stl.ForeColor = Color.Green
			' The style covers row 1 from column 6 to column 11, which is the totals label and
			' every quantity and amount cell on that line.
			rng = .GetCellRange(1, 6, 1, 11)
			' Only row 1 receives this style, so item rows from row 2 on keep the grid's default
			' colours.
			rng.Style = stl
		End With
		With flexDuctList
			' This style is registered by name with a dark orange fore colour. It is not applied
			' to any cell here.
			Dim NewStyle As CellStyle = flexDuctList.Styles.Add("BlueStyle")
			' "BlueStyle" is a separate entry from the "Blue" style above, and each must be looked
			' up by its exact name.
			NewStyle.ForeColor = System.Drawing.Color.DarkOrange
		End With
		'ダクト美都（新）コネクタ記録用
		With flexConnWork
			' This grid is a hidden work area and is never shown to the user.
			.Visible = False
			
			'行列数の設定
			.Rows.Count = 1
			' Ten columns with no fixed column, so all ten hold data. The single row is a fixed
			' header, so at start the grid holds no data rows.
			.Cols.Count = 10
			.Rows.Fixed = 1
			' No fixed column means column 0 holds data here, unlike the hidden code column of the
			' other two grids.
			.Cols.Fixed = 0
		End With
		
		' This puts back the cursor set at the start, once every grid is laid out.
		Me.Cursor = System.Windows.Forms.Cursors.Default
		
	End Sub
End Class
