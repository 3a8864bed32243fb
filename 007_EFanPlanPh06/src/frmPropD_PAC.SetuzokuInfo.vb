' Writes the connection rows edited in a grid back into the main form's point grid, where columns
' 7 and 8 hold a partner ID and sub number and column 9 holds a string. A first pass clears the
' point links of each partner whose row has Kaizyo checked. A second pass handles NonUse rows by
' setting the edited part's own point to the 9999, 0, "Z" marker. For rows not flagged NonUse
' whose partner ID is 9999, it clears that point instead. The enums give the column positions
' these grids use.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Partial Public Class frmPropD_PAC
	Inherits System.Windows.Forms.Form

	''2005.10.20
	Private Sub setSetuzokuInfo(ByRef objTargetSetuzoku As C1FlexGrid, ByRef intTargetBuzaiID As Short)

		Dim lngLoop1 As Short, lngLoop2 As Short
		Dim aiteID As Short, aiteSubNo As Short
		Dim errFlg As Short
		Dim kaizyo As Boolean

		aiteID = 0
		aiteSubNo = 0
		errFlg = 0

		' Loops start at row 1, so row 0 of both grids is never read or changed.
		For lngLoop1 = 1 To objTargetSetuzoku.Rows.Count - 1
			' The cell is read as a Boolean under Resume Next to test whether it converts; if it
			' doesn't, errFlg is set and the row is skipped instead of raising an error.
			On Error Resume Next
			kaizyo = objTargetSetuzoku.Item(lngLoop1, SetuzokuIndex.Kaizyo)
			If Err.Number <> 0 Then
				errFlg = 1
			Else
				errFlg = 0
			End If
			On Error GoTo 0
			If errFlg = 0 Then
				If objTargetSetuzoku.Item(lngLoop1, SetuzokuIndex.Kaizyo) = True Then
					aiteID = objTargetSetuzoku.Item(lngLoop1, SetuzokuIndex.AiteID)
					aiteSubNo = objTargetSetuzoku.Item(lngLoop1, SetuzokuIndex.AiteSubNo)
					' Clears links in both directions: the partner's own point row, and any point
					' row that refers to the partner through columns 7 and 8.
					For lngLoop2 = 1 To frmMain.flexPoint.Rows.Count - 1
						If frmMain.flexPoint.Item(lngLoop2, 0) = aiteID And frmMain.flexPoint.Item(lngLoop2, 1) = aiteSubNo Then
							frmMain.flexPoint.Item(lngLoop2, 7) = 0
							frmMain.flexPoint.Item(lngLoop2, 8) = 0
							frmMain.flexPoint.Item(lngLoop2, 9) = ""
						End If
						If frmMain.flexPoint.Item(lngLoop2, 7) = aiteID And frmMain.flexPoint.Item(lngLoop2, 8) = aiteSubNo Then
							frmMain.flexPoint.Item(lngLoop2, 7) = 0
							frmMain.flexPoint.Item(lngLoop2, 8) = 0
							frmMain.flexPoint.Item(lngLoop2, 9) = ""
						End If
					Next lngLoop2
				End If
			End If
		Next lngLoop1

		For lngLoop1 = 1 To objTargetSetuzoku.Rows.Count - 1
			aiteID = objTargetSetuzoku.Item(lngLoop1, SetuzokuIndex.AiteID)
			aiteSubNo = objTargetSetuzoku.Item(lngLoop1, SetuzokuIndex.AiteSubNo)
			On Error Resume Next
			kaizyo = objTargetSetuzoku.Item(lngLoop1, SetuzokuIndex.NonUse)
			If Err.Number <> 0 Then
				errFlg = 1
			Else
				errFlg = 0
			End If
			On Error GoTo 0
			If errFlg = 0 Then
				If objTargetSetuzoku.Item(lngLoop1, SetuzokuIndex.NonUse) = True Then
					For lngLoop2 = 1 To frmMain.flexPoint.Rows.Count - 1
						If frmMain.flexPoint.Item(lngLoop2, 0) = aiteID And frmMain.flexPoint.Item(lngLoop2, 1) = aiteSubNo Then
							frmMain.flexPoint.Item(lngLoop2, 7) = 0
							frmMain.flexPoint.Item(lngLoop2, 8) = 0
							frmMain.flexPoint.Item(lngLoop2, 9) = ""
						End If
						' Marks the edited part's point that has this row's sub number, e.g. part
						' 12 sub 3 gets 9999, 0, "Z".
						If frmMain.flexPoint.Item(lngLoop2, 0) = intTargetBuzaiID And frmMain.flexPoint.Item(lngLoop2, 1) = objTargetSetuzoku.Item(lngLoop1, SetuzokuIndex.BuzaiSubNo) Then
							frmMain.flexPoint.Item(lngLoop2, 7) = 9999
							frmMain.flexPoint.Item(lngLoop2, 8) = 0
							frmMain.flexPoint.Item(lngLoop2, 9) = "Z"
						End If
					Next lngLoop2
				Else
					' 9999 is the value the NonUse branch writes, so on an unflagged row it leads
					' to clearing the part's point.
					If aiteID = 9999 Then
						For lngLoop2 = 1 To frmMain.flexPoint.Rows.Count - 1
							If frmMain.flexPoint.Item(lngLoop2, 0) = intTargetBuzaiID Then
								If frmMain.flexPoint.Item(lngLoop2, 1) = objTargetSetuzoku.Item(lngLoop1, SetuzokuIndex.BuzaiSubNo) Then
									frmMain.flexPoint.Item(lngLoop2, 7) = 0
									frmMain.flexPoint.Item(lngLoop2, 8) = 0
									frmMain.flexPoint.Item(lngLoop2, 9) = ""
								End If
							End If
						Next lngLoop2
					End If
				End If
			End If
		Next lngLoop1
	End Sub

	Enum SetuzokuIndex   '接続情報の列番
		RASA = 0
		SubNo = 1
		Dsize = 2
		AiteDsize = 3
		Kaizyo = 4
		NonUse = 5
		BuzaiSubNo = 6
		AiteID = 7
		AiteSubNo = 8
		AiteKigou = 9
		X = 10
		Y = 11
	End Enum

	''' <summary>
	''' Members without explicit values number from zero, so K_No is 0 and strLine13Rev is 13.
	''' </summary>
	Enum KouseiIndex   '構成のカラム定数群
		K_No   '行番号
		Syurui   '種類
		Hinban   'Right(hinban,10)
		Hinmei   '品名
		Zumen   'zumen
		BuzaiID   'buzaiID
		Kubun   '区分
		ZumenID
		ZumenIDRev
		HinbanOrg
		RevSW    'Revさせるか否かを示すスイッチ
		Shape
		strLine13
		strLine13Rev
	End Enum

	Enum flexSelectBuzai_Index
		No = 0
		RecNo = 1
		Syurui = 2
		Kbn_Code = 3
		Bu_Hinban = 4
		Keisiki = 5
		Daisu = 6
	End Enum
End Class
