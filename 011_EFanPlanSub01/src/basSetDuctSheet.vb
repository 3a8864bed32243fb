' Public shared state used across the program: equally sized Single, Short and String arrays plus
' Short flags and counters.
Option Strict Off
Option Explicit On

Partial Module basSetDuctSheet
	
	Public mintConFlg As Short
	
	Public gintTanmatuMax As Short = 40
	''' <summary>
	''' The bound is the upper index, so each array holds 41 elements (0 to 40); arrays are sized
	''' once when the module initializes, so changing gintTanmatuMax later does not resize them.
	''' </summary>
	Public gsngDev(gintTanmatuMax) As Single
	Public gintDevBuzaiID(gintTanmatuMax) As Short
	Public gstrWC_BR(gintTanmatuMax) As String
	Public gintDevCnt As Short
	
	Public gintDuctToatu As Short = 0
	Public gsngDevQ(gintTanmatuMax) As Single
	Public gsngDevQTY(gintTanmatuMax) As Single
	Public gintTYFlg As Short
	Public gintTYMasFix As Short
	
	Public gintVHSFlg As Short
	Public gintAGHFlg As Short
	
	Public gintKitchenFlg As Short
	Public gintGFFlg As Short
	Public gintInOutFlg As Short
	
	Public gintDuctA1Flg As Short
End Module
