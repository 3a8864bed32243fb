Option Strict Off
Option Explicit On

Partial Module basSetDuctSheet
	
	Public mintConFlg As Short
	
	Public gintDevCnt As Short
	
	Public gintTYFlg As Short
	
	'２つのセットは同一の「視点」に置く必要あり
	Public gintTYMasFix As Short
	
	Public gintVHSFlg As Short
	
	Public gintAGHFlg As Short
	
	Public gintKitchenFlg As Short
	
	' 6/13 給気排気を分ける
	Public gintInOutFlg As Short
	
	' 20140225_A1モード用フラグ
	Public gintDuctA1Flg As Short
	
	''' <summary>
	''' Read once at module start to size the terminal arrays below, indices 0 to 40; changing it
	''' later does not resize them.
	''' </summary>
	Public gintTanmatuMax As Short = 40
	
	'UPGRADE_WARNING: 配列 gsngDev, gintDevBuzaiID および gstrWC_BR の下限は、0 から 1 に変更されました。 詳しくは、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="0F1C9BE1-AE73-476D-A0BF-C67427A8B298"' をクリックしてください。
	'UPGRADE_WARNING: 配列 gsngDev を DIM に変更すると、上限 が動的でなくなり、パフォーマンスに影響する可能性があります。詳細に関しては、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="2EED02CB-5C0E-4DC1-AE94-4FAA3A30F51A"' をクリックしてください。
	Public gsngDev(gintTanmatuMax) As Single
	''' <summary>
	''' Shares gsngDev's upper bound, so every terminal array spans the same index range.
	''' </summary>
	Public gintDevBuzaiID(gintTanmatuMax) As Short
	Public gstrWC_BR(gintTanmatuMax) As String
	Public gintDuctToatu As Short = 0
	' 20131220 追加
	
	Public gsngDevQ(gintTanmatuMax) As Single
	Public gsngDevQTY(gintTanmatuMax) As Single
	
End Module
