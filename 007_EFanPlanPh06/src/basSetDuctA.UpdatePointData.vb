' Writes the rows of a points grid into tblPointD, and loads per-device values from tblDevQ into
' global arrays. Both functions run their SQL through the shared command gcmd and the shared
' reader gdbRD. Each reader is closed before gcmd runs its next statement. UpdatePointData empties
' the table first and then rebuilds it from the grid.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Partial Module basSetDuctA
	
	'機能:PointDファイルをアップデートする⇒Delete後Insert
	'   objTarget:データグリッド
	'戻り値:成功⇒True
	'機能説明:
	'備考:
	Public Function UpdatePointData(ByRef objTarget As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean
		
		Dim swExitFlg As Boolean
		Dim swErr As Boolean
		Dim strTableName As String
		Dim i As Short
        Dim intBuzaiID As Short
		Dim intSubNo As Short
		Dim intRowFrom As Short
		Dim intRowTo As Short
		
		strTableName = "tblPointD"

        UpdatePointData = False

        '個別データベースの読込
        With gcmd

            ' Parameters left over from an earlier use of gcmd would otherwise be sent with the
            ' DELETE.
            .Parameters.Clear()
            .CommandText = "DELETE from " & strTableName
            .ExecuteNonQuery()

        End With

        With objTarget
            ' Starts at row 1, so grid row 0 is never saved.
            intRowFrom = 1
            intRowTo = .Rows.Count - 1
            For i = intRowFrom To intRowTo
                intBuzaiID = CType(objTarget(i, 0), Short)
                intSubNo = CType(objTarget(i, 1), Short)

                gcmd.CommandText = "select * from " & strTableName & " WHERE BuzaiID=" & intBuzaiID & " AND SubNo=" & intSubNo & " order by BuzaiID,SubNo"

                gdbRD = gcmd.ExecuteReader()

                swExitFlg = gdbRD.HasRows

                gdbRD.Close()

                ' The table was emptied above, so a record exists here only if an earlier grid row
                ' had the same BuzaiID and SubNo. In that case no second record is inserted, and
                ' this row's UPDATE overwrites the earlier one.
                If swExitFlg = False Then
                    gcmd.CommandText = "INSERT INTO " & strTableName & " (BuzaiID,SubNo) values(" & intBuzaiID & "," & intSubNo & ")"
                    gcmd.ExecuteNonQuery()
                End If

                gcmd.CommandText = "UPDATE " & strTableName & " SET BuzaiID=" & objTarget(i, 0)
                gcmd.CommandText = gcmd.CommandText & " ,SubNo=" & objTarget(i, 1)
                ' The "?" placeholders bind by position. The AddWithValue calls must stay in the
                ' same order as the placeholders: Kigou, SR, AiteKigou.
                gcmd.CommandText = gcmd.CommandText & " ,Kigou=?"
                gcmd.Parameters.AddWithValue("@Kigou", Convert.ToString(objTarget(i, 2)))
                gcmd.CommandText = gcmd.CommandText & " ,X=" & CIntSafty(objTarget(i, PointIndex.X))
                gcmd.CommandText = gcmd.CommandText & " ,Y=" & CIntSafty(objTarget(i, PointIndex.Y))
                gcmd.CommandText = gcmd.CommandText & " ,SR=?"
                gcmd.Parameters.AddWithValue("@SR", Convert.ToString(objTarget(i, 5)))
                ' The sizes are divided by 1000 before they are stored. A grid value of 250 is
                ' written as 0.25.
                gcmd.CommandText = gcmd.CommandText & " ,Dsize=" & CSngSafty(objTarget(i, PointIndex.Dsize)) / 1000
                gcmd.CommandText = gcmd.CommandText & " ,AiteBuzaiID=" & CIntSafty(objTarget(i, PointIndex.AiteID))
                gcmd.CommandText = gcmd.CommandText & " ,AiteSubNo=" & CIntSafty(objTarget(i, PointIndex.AiteSubNo))
                gcmd.CommandText = gcmd.CommandText & " ,AiteKigou=?"
                gcmd.Parameters.AddWithValue("@AiteKigou", Convert.ToString(objTarget(i, 9)))
                gcmd.CommandText = gcmd.CommandText & " ,ChkFlg=" & CIntSafty(objTarget(i, PointIndex.Chk))
                gcmd.CommandText = gcmd.CommandText & " ,DsizeW=" & CSngSafty(objTarget(i, PointIndex.DsizeW)) / 1000
                gcmd.CommandText = gcmd.CommandText & " ,DsizeH=" & CSngSafty(objTarget(i, PointIndex.DsizeH)) / 1000
                gcmd.CommandText = gcmd.CommandText & " WHERE BuzaiID=" & intBuzaiID & " AND SubNo=" & intSubNo
                ' An error on one row's UPDATE is caught, the loop moves on, and the function
                ' returns False.
                Try
                    gcmd.ExecuteNonQuery()

                Catch tmpE As System.Exception
                    swErr = True
                End Try
                ' AddWithValue appends, so the three parameters are cleared after each row,
                ' whether or not the UPDATE failed. Otherwise the next row would carry extra
                ' values.
                gcmd.Parameters.Clear()
            Next
        End With

        ' An error raised by the DELETE, SELECT or INSERT is not caught here and propagates to the
        ' caller.
        UpdatePointData = Not swErr

    End Function

    '機能:DevQファイルの読込み
    '   intHontID:本体ID
    '   intHontBuzaiID:?

    '戻り値:成功⇒True
    '機能説明:
    '備考:スペックシートで使用
    Public Function ReadDevQData(ByRef intHontID As Short, ByRef intHontBuzaiID As Short, ByVal intRASA As Short) As Boolean

        Dim i As Short
        Dim intBuzaiID As Short

        ReadDevQData = False

        '個別データベースの読込
        With gcmd
            ' Slots whose gintDevBuzaiID is zero or negative are skipped, so their gsngDev and
            ' gsngDevQTY keep their previous values.
            For i = 0 To gintDevCnt - 1
                intBuzaiID = gintDevBuzaiID(i)
                If intBuzaiID > 0 Then
                    .CommandText = "select * from tblDevQ WHERE HontaiID=" & intHontID & " AND RASA=" & intRASA & " AND BuzaiID=" & intBuzaiID & " ORDER BY HontaiID,RASA,BuzaiID"
                    gdbRD = .ExecuteReader()
                    ' When several records match, each one overwrites the slot, so the last record
                    ' read wins.
                    Do While gdbRD.Read
                        gsngDev(i) = CSngSafty(gdbRD("DevR").ToString)
                        gsngDevQTY(i) = CSngSafty(gdbRD("DevRTY").ToString)
                    Loop
                    gdbRD.Close()
                End If
            Next
        End With

        ' Returns True once every slot has been visited, whether or not any record was found.
        ReadDevQData = True

        On Error GoTo 0
    End Function

    ' ReadConnData: one copy, in 013 basMituTotal.vb (linked).

End Module
