' Rebuilds the tblKanki table from the rows of a C1FlexGrid by clearing the table and then writing
' one record per grid row through the shared command object gcmd. Each row is first inserted with
' only its ID and IDSub. It is then filled in by an UPDATE that matches that same key pair. Text
' cells are sent as positional OleDb parameters, and numeric cells are converted and concatenated
' into the SQL.
Option Explicit On 
Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports C1.Win.C1FlexGrid

Partial Module basSub05

	Public Sub UpdateKankiData(ByRef flexRoomK As C1FlexGrid)
		Dim LngP1, LngP2, LngP3, LngP4 As Integer
		Dim intSort As Short = 0

		With flexRoomK

			'Clear existing rows
			gcmd.CommandText = "DELETE FROM tblKanki"
			' The table is emptied before the loop, so afterwards it holds only what the grid
			' holds.
			gcmd.ExecuteNonQuery()

			'Set start values
			LngP1 = 0
			LngP3 = 0
			LngP2 = 0
			LngP4 = 0

			Dim LngBI As Integer
			' LngBI counts a row's position within a run of consecutive grid rows that share the
			' same ID, starting at 0.
			LngBI = 0

			' The loop starts at 1, so grid row 0 is never saved, and each saved row's index is
			' later stored as RecNo.
			For intSort = 1 To .Rows.Count - 1

				LngP1 = CIntSafty(.Item(intSort, flexRoomKIndex.ID))
				LngP3 = CIntSafty(.Item(intSort, flexRoomKIndex.IDSub))

				' LngP2 holds the previous row's ID and starts at 0, so a first row whose ID is 0
				' is treated as a continuation and gets LngBI = 1 instead of 0.
				If LngP1 <> LngP2 Then
					LngBI = 0
				Else
					LngBI = LngBI + 1
				End If

				' Only a zero IDSub is replaced by the run position. For example, IDs 5, 5, 5, 7
				' with every IDSub 0 are stored as IDSub 0, 1, 2, 0. A nonzero IDSub is kept as
				' is, but the counter still advances.
				If LngP3 = 0 Then LngP3 = LngBI

				' The key row is inserted first so that the UPDATE below has a record to match on
				' ID and IDSub.
				gcmd.CommandText = "INSERT INTO tblKanki (ID,IDSub) values(" & LngP1 & "," & LngP3 & " )"
				gcmd.ExecuteNonQuery()

				' The parameters are cleared so that the ? placeholders in this row's UPDATE bind
				' only to this row's values.
				gcmd.Parameters.Clear()
				gcmd.CommandText = "Update tblKanki"
				gcmd.CommandText &= " Set ID=" & LngP1
				gcmd.CommandText &= " , IDSub=" & LngP3

				'Floor
				gcmd.CommandText &= " , Floor=?"
				' OleDb binds ? by position, not by name. The AddWithValue calls must therefore
				' stay in the same order the placeholders are appended: Floor, RoomName, HoodName,
				' CalcCode, CalcName, ToolName. These text cells are read by fixed column numbers,
				' not through flexRoomKIndex.
				gcmd.Parameters.AddWithValue("@Floor", VB.Trim(.Item(intSort, 3)))
				'RoomName
				gcmd.CommandText &= " , RoomName=?"
				gcmd.Parameters.AddWithValue("@RoomName", VB.Trim(.Item(intSort, 4)))
				'HoodName
				gcmd.CommandText &= " , HoodName=?"
				gcmd.Parameters.AddWithValue("@HoodName", VB.Trim(.Item(intSort, 6)))
				'CalcCode
				gcmd.CommandText &= " , CalcCode=?"
				gcmd.Parameters.AddWithValue("@CalcCode", VB.Trim(.Item(intSort, 7)))
				' Numeric cells pass through CIntSafty, CSngSafty or CLngSafty and are
				' concatenated straight into the SQL rather than bound as parameters.
				gcmd.CommandText &= " , CalcCodeSub=" & CIntSafty(.Item(intSort, flexRoomKIndex.CalcCodeSub))

				'CalcName
				gcmd.CommandText &= " , CalcName=?"
				gcmd.Parameters.AddWithValue("@CalcName", VB.Trim(.Item(intSort, 9)))

				'Area
				gcmd.CommandText &= " , RoomArea=" & CSngSafty(.Item(intSort, flexRoomKIndex.RoomArea))
				'Height
				gcmd.CommandText &= " , RoomHeight=" & CSngSafty(.Item(intSort, flexRoomKIndex.RoomHeight))
				'Capacity
				gcmd.CommandText &= " , RoomCapacity=" & CSngSafty(.Item(intSort, flexRoomKIndex.RoomCapacity))
				'Need Q
				gcmd.CommandText &= " , NeedQ=" & CSngSafty(.Item(intSort, flexRoomKIndex.NeedQ))

				'RoomID
				gcmd.CommandText &= " , RoomID=" & CLngSafty(.Item(intSort, flexRoomKIndex.RoomID))
				'FloorID
				gcmd.CommandText &= " , FloorID=" & CLngSafty(.Item(intSort, flexRoomKIndex.FloorID))
				'HontID
				gcmd.CommandText &= " , HontID=" & CLngSafty(.Item(intSort, flexRoomKIndex.HontID))
				'BuzaiID
				gcmd.CommandText &= " , BuzaiID=" & CLngSafty(.Item(intSort, flexRoomKIndex.BuzaiID))

				'HoodID
				gcmd.CommandText &= " , HoodID=" & CLngSafty(.Item(intSort, flexRoomKIndex.HoodID))
				'HoodIDSub
				gcmd.CommandText &= " , HoodIDSub=" & CLngSafty(.Item(intSort, flexRoomKIndex.HoodIDSub))
				'HoodCode
				gcmd.CommandText &= " , HoodCode=" & CLngSafty(.Item(intSort, flexRoomKIndex.HoodCode))
				'HoodArea
				gcmd.CommandText &= " , HoodArea=" & CSngSafty(.Item(intSort, flexRoomKIndex.HoodArea))
				'HoodV
				gcmd.CommandText &= " , HoodV=" & CSngSafty(.Item(intSort, flexRoomKIndex.HoodV))

				'ToolID
				gcmd.CommandText &= " , ToolID=" & CLngSafty(.Item(intSort, flexRoomKIndex.ToolID))
				'ToolName
				gcmd.CommandText &= " , ToolName=?"
				gcmd.Parameters.AddWithValue("@ToolName", VB.Trim(.Item(intSort, 25)))

				'CalcSelect
				gcmd.CommandText &= " , CalcSelect=" & CLngSafty(.Item(intSort, flexRoomKIndex.CalcSelect))

				'Outdoor Air Ventilation
				gcmd.CommandText &= " , In_0=" & CSngSafty(.Item(intSort, flexRoomKIndex.In_0))
				gcmd.CommandText &= " , In_1=" & CSngSafty(.Item(intSort, flexRoomKIndex.In_1))
				gcmd.CommandText &= " , In_2=" & CSngSafty(.Item(intSort, flexRoomKIndex.In_2))
				gcmd.CommandText &= " , In_3=" & CSngSafty(.Item(intSort, flexRoomKIndex.In_3))
				gcmd.CommandText &= " , In_4=" & CSngSafty(.Item(intSort, flexRoomKIndex.In_4))
				gcmd.CommandText &= " , In_5=" & CSngSafty(.Item(intSort, flexRoomKIndex.In_5))
				gcmd.CommandText &= " , In_6=" & CSngSafty(.Item(intSort, flexRoomKIndex.In_6))
				gcmd.CommandText &= " , In_7=" & CSngSafty(.Item(intSort, flexRoomKIndex.In_7))
				gcmd.CommandText &= " , In_8=" & CSngSafty(.Item(intSort, flexRoomKIndex.In_8))
				gcmd.CommandText &= " , In_9=" & CSngSafty(.Item(intSort, flexRoomKIndex.In_9))
				gcmd.CommandText &= " , In_10=" & CSngSafty(.Item(intSort, flexRoomKIndex.In_10))
				gcmd.CommandText &= " , In_11=" & CSngSafty(.Item(intSort, flexRoomKIndex.In_11))
				gcmd.CommandText &= " , In_12=" & CSngSafty(.Item(intSort, flexRoomKIndex.In_12))
				gcmd.CommandText &= " , In_13=" & CSngSafty(.Item(intSort, flexRoomKIndex.In_13))
				gcmd.CommandText &= " , In_14=" & CSngSafty(.Item(intSort, flexRoomKIndex.In_14))
				gcmd.CommandText &= " , In_15=" & CSngSafty(.Item(intSort, flexRoomKIndex.In_15))
				gcmd.CommandText &= " , In_16=" & CSngSafty(.Item(intSort, flexRoomKIndex.In_16))
				gcmd.CommandText &= " , In_17=" & CSngSafty(.Item(intSort, flexRoomKIndex.In_17))
				gcmd.CommandText &= " , In_18=" & CSngSafty(.Item(intSort, flexRoomKIndex.In_18))
				gcmd.CommandText &= " , In_19=" & CSngSafty(.Item(intSort, flexRoomKIndex.In_19))

				' RecNo keeps the grid row index, which records the row's order in the grid.
				gcmd.CommandText &= " , RecNo=" & intSort

				'Add partial flow for storeage not problem
				gcmd.CommandText &= " , RASA_Sw=" & CSngSafty(.Item(intSort, flexRoomKIndex.RASA_Sw))
				gcmd.CommandText &= " , KikiQ_Effect=" & CSngSafty(.Item(intSort, flexRoomKIndex.KikiQ_Effect))
				gcmd.CommandText &= " , Judge_Sw=" & CSngSafty(.Item(intSort, flexRoomKIndex.Judge_Sw))
				' The WHERE clause uses the same ID and IDSub pair that was just inserted,
				' including an IDSub filled in from the run counter.
				gcmd.CommandText &= " WHERE ID=" & LngP1
				gcmd.CommandText &= " AND IDSub=" & LngP3
				gcmd.ExecuteNonQuery()
				gcmd.Parameters.Clear()

				' The current ID is remembered so the next row can tell whether it continues the
				' same run.
				LngP2 = LngP1
				LngP4 = LngP3
			Next intSort

		End With

	End Sub

End Module
