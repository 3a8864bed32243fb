Imports System.Data.OleDb

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "部材　寸法DB更新"
    ''' <summary>
    ''' Rewrites tblBuzaiVHS from the grid, from row 1 on. Grid columns 0 to 11 map in fixed order
    ''' to the SET list below, with column 5 bound as Syu.
    ''' </summary>
    Public Function UpdateBuzaiDataVHS(ByRef objTarget As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean

        Dim tmp_Index, tmp_IndexB As Short
        '---------------------
        ' テーブル 
        Dim tmp_TableName As String = "tblBuzaiVHS"
        '普通のテーブル
        Dim tmp_tblBuzai As String = ""
        '---------------------

        Dim res As Boolean
        UpdateBuzaiDataVHS = False

        ' レコード登録データクリア
        gcmd.Parameters.Clear()

        ' テーブル <tblBuzaiVHS>をクリア
        gcmd.CommandText = "DELETE from " & tmp_TableName
        ' A BuzaiID cell outside the Short range, e.g. 40000, makes CShort throw out of the
        ' function after this delete has already run.
        gcmd.ExecuteNonQuery()

        ' 行数分、処理を繰り返す **********************************************
        For tmp_Index = 1 To objTarget.Rows.Count - 1

            ' BuzaiID情報を取得
            tmp_IndexB = CShort(objTarget.Item(tmp_Index, 1))

            ' 登録するテーブルのレコードがあるか調べる
            gcmd.CommandText = "select * from " & tmp_TableName & " WHERE BuzaiID=" & tmp_IndexB & " order by BuzaiID"

            ' The table was just emptied, so a record is found only when an earlier grid row had
            ' the same BuzaiID. That record is then overwritten, and the last such row wins.
            gdbRD = gcmd.ExecuteReader()
            res = gdbRD.HasRows
            gdbRD.Close()

            '      データが無い場合
            If res = False Then
                ' 追加するテーブルのデータが無いので、該当部材IDのレコードを作成
                gcmd.CommandText = "INSERT INTO " & tmp_TableName & " (BuzaiID) values(" & tmp_IndexB & ")"
                gcmd.ExecuteNonQuery()
            End If

            ' テーブルにて該当部材IDのデータが登録
            gcmd.CommandText = "UPDATE " & tmp_TableName & " SET HontID=?"
            gcmd.CommandText = gcmd.CommandText _
                & " ,Width=" & CIntSafty(objTarget.Item(tmp_Index, 2)) _
                & " ,Length=" & CIntSafty(objTarget.Item(tmp_Index, 3)) _
                & " ,f=" & CIntSafty(objTarget.Item(tmp_Index, 4)) _
                & " ,Syu=?" _
                & " ,zeta=" & CSngSafty(objTarget.Item(tmp_Index, 6)) _
                & " ,Box_SizeFlg=" & CIntSafty(objTarget.Item(tmp_Index, 7)) _
                & " ,Box_W=" & CIntSafty(objTarget.Item(tmp_Index, 8)) _
                & " ,Box_L=" & CIntSafty(objTarget.Item(tmp_Index, 9)) _
                & " ,Box_H=" & CIntSafty(objTarget.Item(tmp_Index, 10)) _
                & " ,Box_zeta=" & CSngSafty(objTarget.Item(tmp_Index, 11))
            gcmd.CommandText = gcmd.CommandText & " WHERE BuzaiID=?"
            ' OleDb binds ? markers by position, not by name. These must be added in the order
            ' HontID, Syu, BuzaiID, as the markers appear in the SQL.
            gcmd.Parameters.AddWithValue("@HontID", objTarget.Item(tmp_Index, 0))
            gcmd.Parameters.AddWithValue("@Syu", Convert.ToString(objTarget.Item(tmp_Index, 5)))
            gcmd.Parameters.AddWithValue("@BuzaiID", objTarget.Item(tmp_Index, 1))

            ' A failing update affects only this row; the loop goes on and True is still returned.
            Try
                gcmd.ExecuteNonQuery()
            Catch ex As Exception
            End Try
            ' gcmd is shared, so clearing here keeps this row's three parameters from being sent
            ' with the next row's command.
            gcmd.Parameters.Clear()

        Next

        ' 成功
        UpdateBuzaiDataVHS = True

    End Function

    ''' <summary>
    ''' Same as the VHS version but for tblBuzaiKitchen. Grid columns 0 to 16 are mapped, with
    ''' column 12 bound as Syu.
    ''' </summary>
    Public Function UpdateBuzaiDataKitchen(ByRef objTarget As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean

        Dim tmp_Index, tmp_IndexB As Short
        '---------------------
        ' テーブル 
        Dim tmp_TableName As String = "tblBuzaiKitchen"
        '普通のテーブル
        Dim tmp_tblBuzai As String = ""
        '---------------------

        Dim res As Boolean
        UpdateBuzaiDataKitchen = False

        ' レコード登録データクリア
        gcmd.Parameters.Clear()

        ' テーブル <tblBuzaiKitchen>をクリア
        gcmd.CommandText = "DELETE from " & tmp_TableName
        gcmd.ExecuteNonQuery()

        ' 行数分、処理を繰り返す **********************************************
        For tmp_Index = 1 To objTarget.Rows.Count - 1

            ' BuzaiID情報を取得
            tmp_IndexB = CShort(objTarget.Item(tmp_Index, 1))

            ' 登録するテーブルのレコードがあるか調べる
            gcmd.CommandText = "select * from " & tmp_TableName & " WHERE BuzaiID=" & tmp_IndexB & " order by BuzaiID"

            gdbRD = gcmd.ExecuteReader()
            res = gdbRD.HasRows
            gdbRD.Close()

            '      データが無い場合
            If res = False Then
                ' 追加するテーブルのデータが無いので、該当部材IDのレコードを作成
                gcmd.CommandText = "INSERT INTO " & tmp_TableName & " (BuzaiID) values(" & tmp_IndexB & ")"
                gcmd.ExecuteNonQuery()
            End If

            ' テーブルにて該当部材IDのデータが登録
            gcmd.CommandText = "UPDATE " & tmp_TableName & " SET HontID=?"
            gcmd.CommandText = gcmd.CommandText _
               & " ,Width=" & CIntSafty(objTarget.Item(tmp_Index, 2)) _
               & " ,Length=" & CIntSafty(objTarget.Item(tmp_Index, 3)) _
               & " ,Width_A=" & CIntSafty(objTarget.Item(tmp_Index, 4)) _
               & " ,Length_A=" & CIntSafty(objTarget.Item(tmp_Index, 5)) _
               & " ,Width_B=" & CIntSafty(objTarget.Item(tmp_Index, 6)) _
               & " ,Length_B=" & CIntSafty(objTarget.Item(tmp_Index, 7)) _
               & " ,Distance_B=" & CIntSafty(objTarget.Item(tmp_Index, 8)) _
               & " ,Width_C=" & CIntSafty(objTarget.Item(tmp_Index, 9)) _
               & " ,Length_C=" & CIntSafty(objTarget.Item(tmp_Index, 10)) _
               & " ,Distance_C=" & CIntSafty(objTarget.Item(tmp_Index, 11)) _
               & " ,Syu=?" _
               & " ,zeta=" & CSngSafty(objTarget.Item(tmp_Index, 13)) _
               & " ,GF_Pa=" & CIntSafty(objTarget.Item(tmp_Index, 14)) _
              & " ,GF_Flg=" & CIntSafty(objTarget.Item(tmp_Index, 15)) _
              & " ,Box_Flg=" & CIntSafty(objTarget.Item(tmp_Index, 16))
            gcmd.CommandText = gcmd.CommandText & " WHERE BuzaiID=?"
            ' Positional as above: HontID, Syu, BuzaiID.
            gcmd.Parameters.AddWithValue("@HontID", objTarget.Item(tmp_Index, 0))
            gcmd.Parameters.AddWithValue("@Syu", Convert.ToString(objTarget.Item(tmp_Index, 12)))
            gcmd.Parameters.AddWithValue("@BuzaiID", objTarget.Item(tmp_Index, 1))
            Try
                gcmd.ExecuteNonQuery()
            Catch ex As Exception
            End Try
            gcmd.Parameters.Clear()

        Next

        ' 成功
        UpdateBuzaiDataKitchen = True

    End Function

#End Region


End Class
