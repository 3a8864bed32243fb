Option Strict Off
Option Explicit On

Partial Module basSetDuctA

	' flexSystem columns as frmPropM and frmUnitSetKabe name them. A name flexSystem already has
	' (HontaiIndex) points at that column; the others follow HontaiIndex's last column.
	Public Enum SystemIndex
		BuzaiID = HontaiIndex.BuzaiID
		KikiID = HontaiIndex.BuzaiID   ' the unit's part ID, as frmUnitSetKabe's rows and flexBuzai (BuzaiIndex.ID) hold it
		MainHinban = HontaiIndex.ProductNo
		Floor = HontaiIndex.FloorID
		KikiFlg_N = HontaiIndex.KikiFlg_N
		HooPN = 48
		MainHinmei1 = 49
		Tani = 50
		ID = 51
		SystemHin = 52
		HoodMD = 53
		HoodPN = 54
		Hint1 = 55
		Hint2 = 56
		Hint4 = 57
		Hint5 = 58
	End Enum

End Module
