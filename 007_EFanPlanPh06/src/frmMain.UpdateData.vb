' Writes the form's current plan back to the database. Each grid is saved through its own Update
' routine. Then drawing scales, symbol ratios, the FD type and the single plan row are written
' through the shared command gcmd. Before the shapes are saved, lngValue7 of intType 43 shapes is
' mapped to a second set of codes, and the same mapping is undone after the plan row is written,
' so only the stored copy carries the mapped codes. Returns True when it reaches the end.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Public Class frmMain
	Inherits System.Windows.Forms.Form
	
	'プラングループ番号
	
	'プラン名称
	
	Public Function UpdateData() As Boolean
		
        ' Each grid goes to its own save routine, in this fixed order, before any of the tables
        ' below are touched.
        Call UpdateHontaiData(flexSystem)
        Call UpdateBuzaiData(flexBuzai)
        Call UpdateBuzaiDataYuatu(flexBuzaiYuatu)
        Call UpdateBuzaiDataQhi24(flexBuzaiQhi24)
        Call UpdateBuzaiDataPAC(flexBuzaiPAC)
        Call UpdateKouseiDataPAC(flexKouseiPAC)
        Call UpdatePointData(flexPoint)
        Call UpdateConnData(flexConn)
        Call UpdateBuzaiDataVHS(flexBuzaiVHS)
        Call UpdateBuzaiDataKitchen(flexBuzaiKitchen)
        Call UpdateLocalData(flexLocal)
        Call UpdateKankiData(flexRoomK)
		
		Dim i As Short
		
		' Drawings are counted from zero here, but SeqNumber starts at 1, so i=0 updates SeqNumber
		' 1 with gintScale_S(0). A failed update is ignored and the loop goes on.
		For i = 0 To L_W.ZumenCnt - 1
			gcmd.CommandText = "UPDATE tblZumen SET Scale_S=" & gintScale_S(i)
			
			gcmd.CommandText = gcmd.CommandText & " WHERE SeqNumber=" & i + 1
			'DBへデータを追加
			Try
				gcmd.ExecuteNonQuery()
			Catch ex As Exception
			End Try
		Next 
		
		'ADD START 2013/04/09
        For Each objZukei As Zukei In mcolZukeis
            ' Maps lngValue7 for type 43 shapes before UpdateZukeiDataD runs, for example 13
            ' becomes 4 and 23 becomes 22. Values outside the listed cases stay as they are.
            If objZukei.intType = 43 Then
                Select Case objZukei.lngValue7
                    Case 13
                        objZukei.lngValue7 = 4
                    Case 23
                        objZukei.lngValue7 = 22
                    Case 14
                        objZukei.lngValue7 = 5
                    Case 15
                        objZukei.lngValue7 = 6
                    Case 16
                        objZukei.lngValue7 = 7
                    Case 17
                        objZukei.lngValue7 = 8
                    Case 18
                        objZukei.lngValue7 = 9
                    Case 19
                        objZukei.lngValue7 = 10
                    Case 20
                        objZukei.lngValue7 = 11
                    Case 21
                        objZukei.lngValue7 = 12
                End Select
            End If
        Next
        '追加　2011/01/31
        'ADD START 2013/04/09
        UpdateZukeiDataD(0)

        Dim j As Short
        'ADD START 2013/04/09
        Dim k As Short
        'ADD END 2013/04/09
        For k = 1 To 2
            ' ZumenType 1 and ZumenType 2 of drawing j both get the same ratio, gsngKigouRatio06(j
            ' - 1).
            For j = 1 To L_W.ZumenCnt

                gcmd.CommandText = "select * from tblZukei where ZumenID=" & j & " AND ZumenType=" & k & " AND ZukeiType='zktKigouRatio'"
                gdbRD = gcmd.ExecuteReader()
                Dim bExists As Boolean
                bExists = gdbRD.HasRows
                ' The reader must be closed before gcmd runs another statement.
                gdbRD.Close()
                ' Inserts a bare zktKigouRatio row when none exists, so the UPDATE below always
                ' has a row to change.
                If bExists = False Then
                    gcmd.CommandText = "INSERT INTO tblZukei (ZumenID,ZumenType,ZukeiType) values(" & j & "," & k & ",'zktKigouRatio')"
                    gcmd.ExecuteNonQuery()
                End If
                gcmd.CommandText = "UPDATE tblZukei SET Value9=" & gsngKigouRatio06(j - 1) _
                                     & " WHERE ZumenID=" & j & " AND ZumenType=" & k & " AND ZukeiType='zktKigouRatio'"
                gcmd.ExecuteNonQuery()

            Next
        Next

        ' There is no WHERE clause, so every row of tblBukken2 gets mintFDType.
        gcmd.CommandText = "UPDATE tblBukken2 SET FDType=" & mintFDType
        gcmd.ExecuteNonQuery()


		'プラン参照番号、プラン名称に値を設定する。
		Dim intPlanNo As Short
		Dim strPlanName As String
		strPlanName = ""
		gcmd.CommandText = "select * from tblPlan"
		gdbRD = gcmd.ExecuteReader()
		If gdbRD.HasRows = False Then
			' -1 marks an empty tblPlan, which also skips the DELETE below.
			intPlanNo = -1
		Else
			gdbRD.Read()
			' Only the first row is read, and the PlanNo text is turned into a Short by implicit
			' conversion.
			intPlanNo = gdbRD.Item("PlanNo").ToString
			strPlanName = Trim(gdbRD.Item("PlanNameEdit").ToString)
		End If
		gdbRD.Close()
		
		
		If intPlanNo <> -1 Then
			' Clearing first keeps parameters left over from earlier commands off this statement.
			gcmd.Parameters.Clear()
			gcmd.CommandText = "DELETE FROM tblPlan"
			gcmd.ExecuteNonQuery()
		End If
		
		gcmd.Parameters.Clear()
		' After the delete, tblPlan holds only this new row, which the unfiltered UPDATE below
		' then fills.
		gcmd.CommandText = "INSERT INTO tblPlan (PlanNo) VALUES (" & L_W.PlanNo & ")"
		gcmd.ExecuteNonQuery()
		gcmd.Parameters.Clear()
		'プラン名称を設定し、プラン一覧テーブルに設定する。
		L_W.PlanName = mstrPlanName
		
		' A stored edited name that is empty or equals "換気システム" is replaced by mstrPlanName.
		If strPlanName = "換気システム" Or strPlanName = "" Then
			strPlanName = mstrPlanName
		End If
		
		If strPlanName = "" Then
			' The ? markers are filled by position, so the parameters must be added in the same
			' order as the SET list.
			gcmd.CommandText = "UPDATE tblPlan SET PlanName=?,PlanNameEdit=?,PlanGroupNo=?"
			gcmd.Parameters.AddWithValue("@PlanName", If(L_W.PlanName, ""))
			gcmd.Parameters.AddWithValue("@PlanNameEdit", If(L_W.PlanName, ""))
			gcmd.Parameters.AddWithValue("@PlanGroupNo", If(mintSelectPlanGroupNo, ""))
		Else
			gcmd.CommandText = "UPDATE tblPlan SET PlanName=?,PlanNameEdit=?,PlanGroupNo=?"
			gcmd.Parameters.AddWithValue("@PlanName", If(L_W.PlanName, ""))
			gcmd.Parameters.AddWithValue("@PlanNameEdit", strPlanName)
			gcmd.Parameters.AddWithValue("@PlanGroupNo", If(mintSelectPlanGroupNo, ""))
		End If
		Call gcmd.ExecuteNonQuery()
		gcmd.Parameters.Clear()
		
		'ADD START 2013/04/09
        For Each objZukei As Zukei In mcolZukeis
            If objZukei.intType = 43 Then
                Select Case objZukei.lngValue7
                    Case 4
                        objZukei.lngValue7 = 13
                    Case 22
                        objZukei.lngValue7 = 23
                    Case 5
                        objZukei.lngValue7 = 14
                    Case 6
                        objZukei.lngValue7 = 15
                    Case 7
                        objZukei.lngValue7 = 16
                    Case 8
                        objZukei.lngValue7 = 17
                    Case 9
                        objZukei.lngValue7 = 18
                    Case 10
                        objZukei.lngValue7 = 19
                    Case 11
                        objZukei.lngValue7 = 20
                    Case 12
                        objZukei.lngValue7 = 21
                End Select
            End If
        Next
        '追加　2011/01/31
        UpdateData = True
		
	End Function
End Class
