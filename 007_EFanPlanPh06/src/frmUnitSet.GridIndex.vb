Option Strict Off
Option Explicit On

Partial Public Class frmUnitSet

	' Grid columns, at the numbers the code and the grid captions give (hood 2 径, 3 品番, 6 部材ID;
	' grille 3 品番, 10 部材ID; duct 1 径, 3 図面番号, 4 部材ID, 5 the change mark UpdateUnitData reads);
	' the rest in free columns or after the last.
	Private Enum HoodIndex
		Dsize = 2
		KankiID = 8
	End Enum

	Private Enum GrilIndex
		Dsize = 2
		KankiID = 9
		BuzaiID = 10
		ZumenID = 12
	End Enum

	Private Enum DuctIndex
		Dsize = 1
		ZumenID = 3
		BuzaiID = 4
		RevSw = 5
		SyuruiChk = 9
	End Enum

End Class
