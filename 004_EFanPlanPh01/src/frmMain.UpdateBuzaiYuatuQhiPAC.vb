' Each method here empties one table and then inserts one record per grid row after row 0, using
' the shared gcmd command. Values are bound to ? marks by position. The Parameters collection is
' cleared before each DELETE and after each INSERT, so every statement starts with an empty list.
' A grid with only its header row leaves the table empty. A row whose INSERT throws is skipped
' without notice, and the method still returns True; only an exception from the DELETE, which is
' not caught, stops a method before it returns.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "部材　ユアトゥ/Qhi24/PAC DB更新"
    ''' <summary>
    ''' Rewrites tblBuzaiYuatu from the grid, from row 1 on, in the column order of
    ''' ReadBuzaiDataYuatu (BuzaiYuatuIndex).
    ''' </summary>
    Public Function UpdateBuzaiDataYuatu(ByRef objTarget As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean

        ' As a Short, the row index can count to 32767 at most.
        Dim tmp_Index As Short

        UpdateBuzaiDataYuatu = False

        ' テーブル <tblBuzaiYuatu>をクリア
        gcmd.Parameters.Clear()
        ' Deleting every record first makes the grid the only source of the table's contents, so a
        ' row removed from the grid disappears from the table.
        gcmd.CommandText = "DELETE from tblBuzaiYuatu"
        ' This DELETE runs outside any Try, so a failure here reaches the caller before any rows
        ' are written.
        gcmd.ExecuteNonQuery()

        ' 行数分、処理を繰り返す **********************************************
        For tmp_Index = 1 To objTarget.Rows.Count - 1
            ' The column list, the eleven ? marks and the eleven AddWithValue calls below must
            ' stay in the same order, because OleDb ignores the parameter names when binding.
            gcmd.CommandText = "INSERT INTO tblBuzaiYuatu (HontID,BuzaiID,Buzai_1,BuHinban_1,Buzai_2,BuHinban_2,Buzai_3,BuHinban_3,Buzai_4,BuHinban_4,Buzai_GF)" _
                & " VALUES (?,?,?,?,?,?,?,?,?,?,?)"
            ' Numeric cells go through CIntSafty and text cells through Convert.ToString, which
            ' gives an empty string for an empty (Nothing) cell rather than a null.
            gcmd.Parameters.AddWithValue("@HontID", CIntSafty(objTarget.Item(tmp_Index, BuzaiYuatuIndex.HontID)))
            gcmd.Parameters.AddWithValue("@BuzaiID", CIntSafty(objTarget.Item(tmp_Index, BuzaiYuatuIndex.BuzaiID)))
            gcmd.Parameters.AddWithValue("@Buzai_1", CIntSafty(objTarget.Item(tmp_Index, BuzaiYuatuIndex.Buzai_1)))
            gcmd.Parameters.AddWithValue("@BuHinban_1", Convert.ToString(objTarget.Item(tmp_Index, BuzaiYuatuIndex.BuHinban_1)))
            gcmd.Parameters.AddWithValue("@Buzai_2", CIntSafty(objTarget.Item(tmp_Index, BuzaiYuatuIndex.Buzai_2)))
            gcmd.Parameters.AddWithValue("@BuHinban_2", Convert.ToString(objTarget.Item(tmp_Index, BuzaiYuatuIndex.BuHinban_2)))
            gcmd.Parameters.AddWithValue("@Buzai_3", CIntSafty(objTarget.Item(tmp_Index, BuzaiYuatuIndex.Buzai_3)))
            gcmd.Parameters.AddWithValue("@BuHinban_3", Convert.ToString(objTarget.Item(tmp_Index, BuzaiYuatuIndex.BuHinban_3)))
            gcmd.Parameters.AddWithValue("@Buzai_4", CIntSafty(objTarget.Item(tmp_Index, BuzaiYuatuIndex.Buzai_4)))
            gcmd.Parameters.AddWithValue("@BuHinban_4", Convert.ToString(objTarget.Item(tmp_Index, BuzaiYuatuIndex.BuHinban_4)))
            gcmd.Parameters.AddWithValue("@Buzai_GF", CIntSafty(objTarget.Item(tmp_Index, BuzaiYuatuIndex.Buzai_GF)))
            ' A row that fails to insert is left out of the table, and the other rows are still
            ' written.
            Try
                gcmd.ExecuteNonQuery()
            Catch ex As Exception
            End Try
            ' Without this Clear the next row would add eleven more parameters after the old ones,
            ' and the first eleven (this row's values) would be bound again.
            gcmd.Parameters.Clear()
        Next

        ' 成功
        UpdateBuzaiDataYuatu = True

    End Function

    ''' <summary>
    ''' Rewrites tblBuzaiQhi24 from the grid, from row 1 on, in the column order of
    ''' ReadBuzaiDataQhi24 (BuzaiQhi24Index).
    ''' </summary>
    Public Function UpdateBuzaiDataQhi24(ByRef objTarget As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean

        ' The Short index has the same 32767-row ceiling as the loop above.
        Dim tmp_Index As Short

        UpdateBuzaiDataQhi24 = False

        ' テーブル <tblBuzaiQhi24>をクリア
        gcmd.Parameters.Clear()
        gcmd.CommandText = "DELETE from tblBuzaiQhi24"
        gcmd.ExecuteNonQuery()

        For tmp_Index = 1 To objTarget.Rows.Count - 1
            ' Fifteen columns need fifteen ? marks and fifteen AddWithValue calls in matching
            ' order; adding a column means changing all three together.
            gcmd.CommandText = "INSERT INTO tblBuzaiQhi24 (HontID,BuzaiID,Q0,QY,Q1,Buzai_1,BuHinban_1,Buzai_2,BuHinban_2,Buzai_3,BuHinban_3,Buzai_4,BuHinban_4,Buzai_5,BuHinban_5)" _
                & " VALUES (?,?,?,?,?,?,?,?,?,?,?,?,?,?,?)"
            gcmd.Parameters.AddWithValue("@HontID", CIntSafty(objTarget.Item(tmp_Index, BuzaiQhi24Index.HontID)))
            gcmd.Parameters.AddWithValue("@BuzaiID", CIntSafty(objTarget.Item(tmp_Index, BuzaiQhi24Index.BuzaiID)))
            ' Q0, QY and Q1 are converted with CSngSafty, so they keep their fractional parts,
            ' unlike the integer part fields.
            gcmd.Parameters.AddWithValue("@Q0", CSngSafty(objTarget.Item(tmp_Index, BuzaiQhi24Index.Q0)))
            gcmd.Parameters.AddWithValue("@QY", CSngSafty(objTarget.Item(tmp_Index, BuzaiQhi24Index.QY)))
            gcmd.Parameters.AddWithValue("@Q1", CSngSafty(objTarget.Item(tmp_Index, BuzaiQhi24Index.Q1)))
            gcmd.Parameters.AddWithValue("@Buzai_1", CIntSafty(objTarget.Item(tmp_Index, BuzaiQhi24Index.Buzai_1)))
            gcmd.Parameters.AddWithValue("@BuHinban_1", Convert.ToString(objTarget.Item(tmp_Index, BuzaiQhi24Index.BuHinban_1)))
            gcmd.Parameters.AddWithValue("@Buzai_2", CIntSafty(objTarget.Item(tmp_Index, BuzaiQhi24Index.Buzai_2)))
            gcmd.Parameters.AddWithValue("@BuHinban_2", Convert.ToString(objTarget.Item(tmp_Index, BuzaiQhi24Index.BuHinban_2)))
            gcmd.Parameters.AddWithValue("@Buzai_3", CIntSafty(objTarget.Item(tmp_Index, BuzaiQhi24Index.Buzai_3)))
            gcmd.Parameters.AddWithValue("@BuHinban_3", Convert.ToString(objTarget.Item(tmp_Index, BuzaiQhi24Index.BuHinban_3)))
            gcmd.Parameters.AddWithValue("@Buzai_4", CIntSafty(objTarget.Item(tmp_Index, BuzaiQhi24Index.Buzai_4)))
            gcmd.Parameters.AddWithValue("@BuHinban_4", Convert.ToString(objTarget.Item(tmp_Index, BuzaiQhi24Index.BuHinban_4)))
            gcmd.Parameters.AddWithValue("@Buzai_5", CIntSafty(objTarget.Item(tmp_Index, BuzaiQhi24Index.Buzai_5)))
            gcmd.Parameters.AddWithValue("@BuHinban_5", Convert.ToString(objTarget.Item(tmp_Index, BuzaiQhi24Index.BuHinban_5)))
            ' As in the other methods, an exception from one row is swallowed and the loop goes
            ' on.
            Try
                gcmd.ExecuteNonQuery()
            Catch ex As Exception
            End Try
            gcmd.Parameters.Clear()
        Next

        ' 成功
        UpdateBuzaiDataQhi24 = True

    End Function

    ''' <summary>
    ''' Rewrites tblBuzaiPAC from the grid, from row 1 on, in the column order of ReadBuzaiDataPAC
    ''' (BuzaiPACIndex). One part may have several rows (RecNo).
    ''' </summary>
    Public Function UpdateBuzaiDataPAC(ByRef objTarget As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean

        Dim tmp_Index As Short

        UpdateBuzaiDataPAC = False

        ' テーブル <tblBuzaiPAC>をクリア
        gcmd.Parameters.Clear()
        ' The grid is written back as it stands, so rows deleted in the grid are gone after this
        ' call.
        gcmd.CommandText = "DELETE from tblBuzaiPAC"
        gcmd.ExecuteNonQuery()

        For tmp_Index = 1 To objTarget.Rows.Count - 1
            ' There is no existence check, because rows for the same BuzaiID are told apart by
            ' RecNo; a duplicate grid row is inserted twice unless the table rejects it.
            gcmd.CommandText = "INSERT INTO tblBuzaiPAC (HontID,BuzaiID,BuHinban,Daisu,RecNo,Kubun) VALUES (?,?,?,?,?,?)"
            gcmd.Parameters.AddWithValue("@HontID", CIntSafty(objTarget.Item(tmp_Index, BuzaiPACIndex.HontID)))
            gcmd.Parameters.AddWithValue("@BuzaiID", CIntSafty(objTarget.Item(tmp_Index, BuzaiPACIndex.BuzaiID)))
            gcmd.Parameters.AddWithValue("@BuHinban", Convert.ToString(objTarget.Item(tmp_Index, BuzaiPACIndex.BuHinban)))
            ' Daisu is stored as an integer, so any fractional value in the cell is not kept as it
            ' stands.
            gcmd.Parameters.AddWithValue("@Daisu", CIntSafty(objTarget.Item(tmp_Index, BuzaiPACIndex.Daisu)))
            gcmd.Parameters.AddWithValue("@RecNo", CIntSafty(objTarget.Item(tmp_Index, BuzaiPACIndex.RecNo)))
            gcmd.Parameters.AddWithValue("@Kubun", CIntSafty(objTarget.Item(tmp_Index, BuzaiPACIndex.Kubun)))
            Try
                gcmd.ExecuteNonQuery()
            Catch ex As Exception
            End Try
            gcmd.Parameters.Clear()
        Next

        ' 成功
        UpdateBuzaiDataPAC = True

    End Function

    ''' <summary>
    ''' Rewrites tblKouseiPAC from the grid, from row 1 on, in the column order of
    ''' ReadKouseiDataPAC (KouseiPACIndex).
    ''' </summary>
    Public Function UpdateKouseiDataPAC(ByRef objTarget As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean

        Dim tmp_Index As Short

        UpdateKouseiDataPAC = False

        ' テーブル <tblKouseiPAC>をクリア
        gcmd.Parameters.Clear()
        ' Clearing the whole table keeps tblKouseiPAC consistent with the grid only if the grid
        ' holds every record for every part.
        gcmd.CommandText = "DELETE from tblKouseiPAC"
        gcmd.ExecuteNonQuery()

        For tmp_Index = 1 To objTarget.Rows.Count - 1
            ' K_No is bound third, between BuzaiID and Hinban, matching its place in the column
            ' list.
            gcmd.CommandText = "INSERT INTO tblKouseiPAC (HontID,BuzaiID,K_No,Hinban,Kubun) VALUES (?,?,?,?,?)"
            gcmd.Parameters.AddWithValue("@HontID", CIntSafty(objTarget.Item(tmp_Index, KouseiPACIndex.HontID)))
            gcmd.Parameters.AddWithValue("@BuzaiID", CIntSafty(objTarget.Item(tmp_Index, KouseiPACIndex.BuzaiID)))
            gcmd.Parameters.AddWithValue("@K_No", CIntSafty(objTarget.Item(tmp_Index, KouseiPACIndex.K_No)))
            gcmd.Parameters.AddWithValue("@Hinban", Convert.ToString(objTarget.Item(tmp_Index, KouseiPACIndex.Hinban)))
            gcmd.Parameters.AddWithValue("@Kubun", CIntSafty(objTarget.Item(tmp_Index, KouseiPACIndex.Kubun)))
            Try
                gcmd.ExecuteNonQuery()
            Catch ex As Exception
            End Try
            ' The next row's INSERT therefore binds its five values from the first position.
            gcmd.Parameters.Clear()
        Next

        ' 成功
        UpdateKouseiDataPAC = True

    End Function
#End Region

End Class
