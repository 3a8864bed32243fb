Option Strict Off
Option Explicit On

''' <summary>
''' Column names frmMain.ReadData uses as 計算書.X.Y; declared here because the code uses them and no
''' part declares them. A name the grid already has points at that column; the others are appended
''' after the grid's last column.
''' </summary>
Friend NotInheritable Class 計算書

	' flexSystem (basSetDuctA.HontaiIndex, then SystemIndex's appended columns up to 58)
	Public Enum KairoIndex
		ChamberID = basSetDuctA.HontaiIndex.BuzaiID
		ApplyKbn = basSetDuctA.HontaiIndex.ApplyKbn
		kairoFanCnt = 59
		系統名称 = 60
		Pos = 61
		OutPutCnt = 62
		SysMode = 63
	End Enum

	' flexRoom (basFanPlanning.flexRoomTextMatrixIndex)
	Public Enum RoomIndex
		RoomID = flexRoomTextMatrixIndex.RoomID
		X1 = flexRoomTextMatrixIndex.X1
		Y1 = flexRoomTextMatrixIndex.Y1
		X2 = flexRoomTextMatrixIndex.X2
		Y2 = flexRoomTextMatrixIndex.Y2
		ZumenID = flexRoomTextMatrixIndex.ZumenID
		SysKbn = flexRoomTextMatrixIndex.Syousai + 1
		SysType = flexRoomTextMatrixIndex.Syousai + 2
	End Enum

	' flexKouseiPAC (basSetDuctA.KouseiPACIndex)
	Public Enum KoseiPACIndex
		計算書部材ID = basSetDuctA.KouseiPACIndex.BuzaiID
	End Enum

	' flexPoint (basSetDuctA.PointIndex)
	Public Enum PointIndex
		ChamberID = basSetDuctA.PointIndex.BuzaiID
		AirCnt = 14
		SetAirCnt = 15
	End Enum

End Class
