' Rewrites the point table from a grid and fills a grid from the connection table, both through
' the shared command gcmd and reader gdbRD. UpdatePointData empties tblPointD, then for each grid
' row makes sure a row with that BuzaiID and SubNo exists and writes the rest of the row into it.
' ReadConnData reads tblConnD into a grid, skips records with no content, and raises mintConnID to
' the largest RoomID it reads.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports C1.Win.C1FlexGrid
Partial Module basSetDuctA


    'Ź\ł˘ąŮ»Ŕ°ďßY:FXęŢŰ°ŔŮďĐýť
    Public Function UpdatePointData(ByRef objTarget As C1FlexGrid) As Boolean
        Dim blnRet As Boolean
        Dim i, j, YYYY As Short, strDBName As String

        Dim UpFlg As Boolean
        Dim blnUpErr As Boolean
        Dim strSQL As String

        strDBName = "tblPointD"

        UpFlg = False

        '==şÝźŢŰ°ÄŢ°ŔŮ
        gcmd.Parameters.Clear()
        ' Every row is deleted first, so the existence check below only finds rows added earlier
        ' in this same loop; a duplicate BuzaiID and SubNo pair in the grid ends up holding the
        ' values of its last grid row.
        gcmd.CommandText = "DELETE from " & strDBName
        gcmd.ExecuteNonQuery()

        '----------------------------------
        For i = 1 To objTarget.Rows.Count - 1   '0ĐÚ×°

            YYYY = objTarget.Item(i, 0)           '°ŔŮ
            j = objTarget.Item(i, 1)            'Ţ°ŔŮ
            '=ľŢ
            strSQL = "select * from " & strDBName & " WHERE " _
                        & "BuzaiID=" & CStr(YYYY) _
                        & " AND SubNo=" & CStr(j) _
                        & " order by BuzaiID,SubNo"
            gcmd.CommandText = strSQL
            gdbRD = gcmd.ExecuteReader()
            blnRet = gdbRD.HasRows
            ' The reader must be closed before gcmd runs the INSERT or UPDATE, since both use the
            ' same command.
            gdbRD.Close()

            If blnRet = False Then
                strSQL = "INSERT INTO " & strDBName & " (BuzaiID,SubNo) values(" _
                            & CStr(YYYY) & "," _
                            & CStr(j) & ")"
                gcmd.CommandText = strSQL
                gcmd.ExecuteNonQuery()
            End If

            ' OleDb binds "?" placeholders by position, so the values added below must stay in the
            ' same order as their "?" in the text: Kigou, SR, AiteKigou.
            gcmd.Parameters.Clear()
            gcmd.CommandText = "UPDATE " & strDBName & " SET BuzaiID=" & objTarget.Item(i, 0)
            gcmd.CommandText = gcmd.CommandText & " ,SubNo=" & objTarget.Item(i, 1)
            gcmd.CommandText = gcmd.CommandText & " ,Kigou=?"
            ' Prefixing "" turns an empty cell into an empty string rather than Nothing.
            gcmd.Parameters.AddWithValue("@Kigou", "" & objTarget.Item(i, 2))
            gcmd.CommandText = gcmd.CommandText & " ,X=" & CIntSafty(objTarget.Item(i, PointIndex.X))
            gcmd.CommandText = gcmd.CommandText & " ,Y=" & CIntSafty(objTarget.Item(i, PointIndex.Y))

            gcmd.CommandText = gcmd.CommandText & " ,SR=?"
            gcmd.Parameters.AddWithValue("@SR", "" & objTarget.Item(i, 5))

            ' The grid value is divided by 1000 before storing, e.g. 250 is saved as 0.25. DsizeW
            ' and DsizeH are stored the same way.
            gcmd.CommandText = gcmd.CommandText & " ,Dsize=" & CSngSafty(objTarget.Item(i, PointIndex.Dsize)) / 1000

            gcmd.CommandText = gcmd.CommandText & " ,AiteBuzaiID=" & CIntSafty(objTarget.Item(i, PointIndex.AiteID))
            gcmd.CommandText = gcmd.CommandText & " ,AiteSubNo=" & CStr(CIntSafty(objTarget.Item(i, PointIndex.AiteSubNo)))
            gcmd.CommandText = gcmd.CommandText & " ,AiteKigou=?"
            gcmd.Parameters.AddWithValue("@AiteKigou", "" & objTarget.Item(i, 9))
            gcmd.CommandText = gcmd.CommandText & " ,ChkFlg=" & CIntSafty(objTarget.Item(i, PointIndex.Chk))

            gcmd.CommandText = gcmd.CommandText & " ,DsizeW=" & CSngSafty(objTarget.Item(i, PointIndex.DsizeW)) / 1000
            gcmd.CommandText = gcmd.CommandText & " ,DsizeH=" & CSngSafty(objTarget.Item(i, PointIndex.DsizeH)) / 1000
            'WHERE­Â
            gcmd.CommandText = gcmd.CommandText & " WHERE BuzaiID=" & CStr(YYYY) & " AND SubNo=" & CStr(j)
            ' A failed update does not stop the loop, but the function returns False; that row then
            ' holds only BuzaiID and SubNo.
            Try
                gcmd.ExecuteNonQuery()
            Catch ex As Exception
                blnUpErr = True
            End Try
            gcmd.Parameters.Clear()

        Next
        ' blnUpErr starts False, so a single failed UPDATE on any row makes the whole call return
        ' False.
        UpFlg = Not blnUpErr

        Return UpFlg

    End Function

    '=========================================================================
    '   ÓźľŢŰ°ŔŮďĐýťŮ°-----tblConnD±­ÎÚŤPÎĎ°-No
    '=========================================================================
    Public Function ReadConnData(ByRef objTarget As C1FlexGrid) As Boolean
        Dim R As Short
        ReadConnData = False

        ' Keeps only the header row. R then tracks the next grid row to fill.
        objTarget.Rows.Count = 1
        R = 1

        gcmd.CommandText = "select * from tblConnD order by BuzaiID_1,BuzaiID_2"
        gdbRD = gcmd.ExecuteReader()
        Do Until gdbRD.Read = False
            ' A record is skipped only when BuzaiID_2, Dsize, Dlen and Dpos are all zero and
            ' RoomID is null. The jump also skips the R increment, so R stays on the next empty
            ' row.
            If CLngSafty(gdbRD("BuzaiID_2").ToString) = 0 Then

                If IsDBNull(gdbRD("RoomID")) Then

                    If CSngSafty(gdbRD("Dsize").ToString) = 0 And CSngSafty(gdbRD("Dlen").ToString) = 0 Then
                        If CLngSafty(gdbRD("Dpos").ToString) = 0 Then
                            GoTo WHILELOOP1
                        End If
                    End If
                End If

            End If
            objTarget.Rows.Add()
            objTarget(R, 0) = CLngSafty(gdbRD("BuzaiID_1").ToString)
            objTarget(R, 1) = CLngSafty(gdbRD("BuzaiID_2").ToString)
            objTarget(R, 2) = CSngSafty(gdbRD("Dsize").ToString)
            objTarget(R, 3) = CSngSafty(gdbRD("Dlen").ToString)
            objTarget(R, 4) = CLngSafty(gdbRD("Dpos").ToString)
            objTarget(R, 5) = gdbRD("FloorName").ToString
            objTarget(R, 6) = gdbRD("RoomName").ToString
            objTarget(R, 7) = CLngSafty(gdbRD("RoomID").ToString)
            objTarget(R, 8) = gdbRD("Dsyu").ToString

            ' °ŔŮNo
            If mintConnID < CIntSafty(gdbRD("RoomID").ToString) Then   'ÇĐ×°ă
                mintConnID = CIntSafty(gdbRD("RoomID").ToString)
            End If
            R = R + 1
WHILELOOP1:
        Loop
        gdbRD.Close()

        ReadConnData = True

        On Error GoTo 0
        Exit Function

    End Function


End Module
