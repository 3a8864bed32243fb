' Rebuilds the tblDevD table from a grid: it deletes every record, then for each grid row from 1
' on inserts a record keyed by the column 0 and column 4 values if none exists, and sets its
' fields with one UPDATE. All SQL runs through the shared gcmd command and gdbRD reader, so the
' command text and parameters are reset before each use.
Partial Module basSetDuctSheet
    Public Function UpdateDevData(ByRef objTarget As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean
        Dim I As Short
        Dim J As Short
        Dim K As Short
        Dim TableName As String
        Dim flgEx As Boolean
        Dim flgRet As Boolean
        Dim blnFailed As Boolean

        flgRet = False

        TableName = "tblDevD"

        gcmd.Parameters.Clear()
        ' Without a WHERE clause this removes all records, so the table ends up holding only the
        ' grid's rows.
        gcmd.CommandText = "DELETE from " & TableName
        gcmd.ExecuteNonQuery()

        For K = 1 To objTarget.Rows.Count - 1

            ' These cells are converted to Short outside the Try, so a non-numeric key cell throws
            ' out of the function.
            I = objTarget(K, 0)
            J = objTarget(K, 4)

            gcmd.CommandText = "select * from " & TableName & " WHERE BuzaiID=" & I & " AND AiteID=" & J & " order by BuzaiID"
            gdbRD = gcmd.ExecuteReader
            flgEx = gdbRD.HasRows
            ' The reader must be closed before gcmd runs its next command.
            gdbRD.Close()

            If flgEx = False Then
                gcmd.CommandText = "INSERT INTO " & TableName & " (BuzaiID,AiteID) values(" & I & "," & J & ")"
                gcmd.ExecuteNonQuery()
            End If

            gcmd.CommandText = "UPDATE " & TableName & " SET BuzaiID=" _
                & objTarget(K, 0)
            Dim hinbanValue As String = objTarget(K, 1) & ""
            ' Hinban is the only value bound as a parameter; the other fields are concatenated
            ' into the SQL text.
            gcmd.CommandText &= " ,Hinban=?"
            gcmd.CommandText += " ,DevMax=" & basCommon.CIntSafty(objTarget(K, basSetDuctA.BunpaiIndex.Max))
            gcmd.CommandText += " ,DevCal=" & basCommon.CIntSafty(objTarget(K, basSetDuctA.BunpaiIndex.DevCal))
            gcmd.CommandText += " ,AiteID=" & basCommon.CIntSafty(objTarget(K, basSetDuctA.BunpaiIndex.AiteID))
            gcmd.CommandText += " ,Dev=" & basCommon.CIntSafty(objTarget(K, basSetDuctA.BunpaiIndex.Dev))
            gcmd.CommandText += " ,Dsize=" & basCommon.CSngSafty(objTarget(K, basSetDuctA.BunpaiIndex.Dsize))

            'WHERE条件をセット
            gcmd.CommandText += " WHERE BuzaiID=" & I & " AND AiteID=" & J
            gcmd.Parameters.Clear()
            gcmd.Parameters.AddWithValue("@Hinban", hinbanValue)
            ' A failed update leaves that record with only its IDs; the loop continues and the
            ' function returns False.
            Try
                gcmd.ExecuteNonQuery()
            Catch ex As Exception
                blnFailed = True
            End Try
            gcmd.Parameters.Clear()
        Next
        ' An empty grid also returns True, because the flag is only set inside the Catch.
        flgRet = Not blnFailed
        Return flgRet
    End Function
End Module
