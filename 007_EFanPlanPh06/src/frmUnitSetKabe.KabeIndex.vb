Option Strict Off
Option Explicit On

Partial Class frmUnitSetKabe

	' flexKabe columns: 4 switch, 5 個別, 6 floor, 7 room, 10 room ID, 17 area, 18 ApplyKbn, 19 switch flag (columns the code also reads by number), the shown columns 1 and 2 the unit's and its hood's part numbers
	Private Enum KabeIndex
		HooMD = 14
		ID = 8
		Ducting = 3
		SW_Text = 4
		Floor = 6
		Hinban = 2
		HoodName = 9
		HoodY = 11
		HooID = 12
		Flg = 13
		HooPN = 1
		HooPN_Buzai = 15
		YoyakuID = 16
		ApplyKbn = 18
		SW_F = 19
		Buzai = 20
		StartX = 21
		StartY = 22
		HoodID = 23
	End Enum

	' flexKabeY columns, as flexKabe with the numbered columns 5 further on (the shown column 1 the unit's part number)
	Private Enum KabeIndexY
		Flg = 5
		ID = 2
		HoodY = 3
		HooID = 4
		Hinban = 1
		YoyakuID = 6
		Buzai = 7
		StartX = 8
		SW_Text = 9
		Floor = 11
		StartY = 13
		HoodID = 14
		Buzai_1 = 16
		BuzaiHinban = 17
		Buzai_2 = 18
		Bunrui = 19
		Buzai_3 = 20
		FloorLevel = 21
		ApplyKbn = 23
		SW_F = 24
		Buzai_4 = 25
		FloorHigh = 26
		Fuzokuhin_1 = 27
		Fuzokuhin_2 = 28
		Fuzokuhin_4 = 29
		Fuzokuhin_5 = 30
		YuatuYoyakuID = 31
	End Enum

	' frmMain.flexBuzaiYuatu columns under the names this form uses (basSetDuctA.BuzaiYuatuIndex)
	Private Enum Buzai_Yuatu_index
		KikiID = BuzaiYuatuIndex.HontID
		ShisakuID = BuzaiYuatuIndex.BuzaiID
		F_BuzaiHIN_1 = BuzaiYuatuIndex.Buzai_1
		F_BuzaiMEI_1 = BuzaiYuatuIndex.BuHinban_1
		F_BuzaiHIN_2 = BuzaiYuatuIndex.Buzai_2
		F_BuzaiMEI_2 = BuzaiYuatuIndex.BuHinban_2
		F_BuzaiHIN_3 = BuzaiYuatuIndex.Buzai_3
		F_BuzaiMEI_3 = BuzaiYuatuIndex.BuHinban_3
		F_BuzaiHIN_4 = BuzaiYuatuIndex.Buzai_4
		F_BuzaiMEI_4 = BuzaiYuatuIndex.BuHinban_4
		F_BuzaiYOYAKU_No = BuzaiYuatuIndex.Buzai_GF + 1
	End Enum

End Class
