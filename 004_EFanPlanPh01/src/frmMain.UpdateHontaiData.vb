' Rebuilds the tblHinbanD table from the rows of a C1FlexGrid, one record per grid row, keyed by
' the HontID in column 4. The table is emptied first. Each row is then inserted as a bare key if
' absent and updated with values from columns 0 to 27 through the shared OleDb command gcmd. For
' each row, a lookup in tbl_Hontai through gcmdMst decides the filter columns 21 and 22, and those
' cells are also written back into the grid. The Boolean result reports whether every row's UPDATE
' succeeded.
Imports System.Data.OleDb
Imports C1.Win.C1FlexGrid
Imports EFanPlanPh01.basFanPlanning
Imports EFanPlanPh01.basCommon

Partial Public Class frmMain

#Region "Function UpdateHontaiData() 本体データ(tblHinbanD)更新（最終更新情報)"
    ''' <summary>
    ''' objTarget's cells in columns 21 and 22 are modified as a side effect. With only the header
    ''' row present, the loop does not run, the table is left empty and True is returned.
    ''' </summary>
    Private Function UpdateHontaiData(ByRef objTarget As C1FlexGrid) As Boolean

        Dim xRow As Short
        ' Converting column 4 to Short raises an overflow for values outside -32768 to 32767, and
        ' nothing here catches it.
        Dim xHontID As Short
        Dim TableName As String
        Dim RecCount As Boolean
        Dim blnUpdateOK As Boolean = True

        TableName = "tblHinbanD"

        UpdateHontaiData = False

        gcmd.Parameters.Clear()
        ' After this, the table holds only HontIDs from the grid. The existence check below finds
        ' a record only when an earlier grid row had the same HontID; that record is then updated
        ' again, and the later row's values remain.
        gcmd.CommandText = "DELETE from " & TableName
        gcmd.ExecuteNonQuery()

        '------------------------------------------------------------------------------
        'データセット
        '------------------------------------------------------------------------------
        For xRow = 1 To objTarget.Rows.Count - 1

            'Rowの格納
            xHontID = objTarget.Item(xRow, 4)

            'レコードがあるかチェック
            gcmd.CommandText = "select * from " & TableName & " WHERE HontID=" & xHontID _
                               & " order by HontID"

            ' Only HasRows is needed, so the reader is closed at once and gcmd is free for the
            ' INSERT and UPDATE.
            gdbRD = gcmd.ExecuteReader

            RecCount = gdbRD.HasRows

            gdbRD.Close()

            'レコードがなければ
            If RecCount = False Then
                'INSERT文格納
                gcmd.CommandText = "INSERT INTO " & TableName _
                    & " (HontID) values(" & xHontID & ")"
                ' A key-only record is inserted so the UPDATE below always has a row to change.
                gcmd.ExecuteNonQuery()
            End If

            'UPDATE文格納
            gcmd.Parameters.Clear()
            ' OleDb binds ? placeholders by position, not by name. Values must therefore be added
            ' in the same order as the ? marks: ZumenID, Hinban, BuzaiID, Kobetu, KikiType,
            ' TypeName, Opt if present, Filter1, Filter2, BR1, BR2, HontID.
            gcmd.CommandText = "UPDATE " & TableName & " SET ZumenID=?"
            gcmd.Parameters.AddWithValue("@ZumenID", objTarget.Item(xRow, 0))
            gcmd.CommandText += " ,Hinban=?"
            gcmd.Parameters.AddWithValue("@Hinban", CStr(objTarget.Item(xRow, 1) & ""))

            '機種
            Select Case objTarget.Item(xRow, 2)
                Case "個別"
                    gcmd.CommandText += " ,Syu=1"
                Case "局所"
                    gcmd.CommandText += " ,Syu=2"
                Case "その他"
                    gcmd.CommandText += " ,Syu=2"
                Case "空調"
                    gcmd.CommandText += " ,Syu=2"
                Case "循環"
                    gcmd.CommandText += " ,Syu=2"
                Case "PAC"
                    gcmd.CommandText += " ,Syu=2"
                Case Else
                    gcmd.CommandText += " ,Syu=0"
            End Select

            ' A cell value of 250 becomes Dsize=0.25, written into the SQL as literal text.
            gcmd.CommandText += " ,Dsize=" & objTarget.Item(xRow, 3) / 1000

            '<<<<2019/10/16 "修正の依頼">>>>----------------------------------------------------
            '74行目 "in numeric operation, Overflow" の対応
            '--------------------------------------------------------------------------------------
            gcmd.CommandText += " ,BuzaiID=?"
            gcmd.Parameters.AddWithValue("@BuzaiID", objTarget.Item(xRow, 5))
            gcmd.CommandText += " ,Kobetu=?"
            gcmd.Parameters.AddWithValue("@Kobetu", objTarget.Item(xRow, 6))
            gcmd.CommandText += " ,KikiType=?"
            gcmd.Parameters.AddWithValue("@KikiType", objTarget.Item(xRow, 7))
            gcmd.CommandText += " ,TypeName=?"
            gcmd.Parameters.AddWithValue("@TypeName", CStr(objTarget.Item(xRow, 8) & ""))
            gcmd.CommandText += " ,RAQ1=" & CSngSafty(objTarget.Item(xRow, 9))
            gcmd.CommandText += " ,RAP1=" & CSngSafty(objTarget.Item(xRow, 10))
            gcmd.CommandText += " ,RASelectNotch=" & CIntSafty(objTarget.Item(xRow, 11))
            gcmd.CommandText += " ,SAQ1=" & CSngSafty(objTarget.Item(xRow, 12))
            gcmd.CommandText += " ,SAP1=" & CSngSafty(objTarget.Item(xRow, 13))
            gcmd.CommandText += " ,SASelectNotch=" & CIntSafty(objTarget.Item(xRow, 14))
            gcmd.CommandText += " ,NotchCnt=" & CIntSafty(objTarget.Item(xRow, 15))
            gcmd.CommandText += " ,NotchType=" & CIntSafty(objTarget.Item(xRow, 16))
            gcmd.CommandText += " ,SelectNotch=" & CIntSafty(objTarget.Item(xRow, 17))
            If Trim(objTarget.Item(xRow, 18)) = "" Then
                ' A blank option is written as a literal, so no parameter is added and the
                ' positional order stays aligned.
                gcmd.CommandText += " ,Opt=''"
            Else
                gcmd.CommandText += " ,Opt=?"
                gcmd.Parameters.AddWithValue("@Opt", Trim(objTarget.Item(xRow, 18)))
            End If
            gcmd.CommandText += " ,RAQdev=" & CIntSafty(objTarget.Item(xRow, 19))
            gcmd.CommandText += " ,SAQdev=" & CIntSafty(objTarget.Item(xRow, 20))

            gcmdMst.Parameters.Clear()
            ' The grid's Hinban in column 1 is matched against MainPN. Only the first record is
            ' read; with no match, both filter values stay 0.
            gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN=?" _
                                  & " Order by MainPN"
            gcmdMst.Parameters.AddWithValue("@MainPN", CStr(objTarget.Item(xRow, 1) & ""))

            gdbRDMst = gcmdMst.ExecuteReader()

            Dim Fil1 As Integer
            Dim Fil2 As Integer
            Fil1 = 0
            Fil2 = 0
            While gdbRDMst.Read
                Fil1 = CIntSafty(gdbRDMst.Item("Filter1").ToString)
                Fil2 = CIntSafty(gdbRDMst.Item("Filter2").ToString)
                Exit While
            End While
            gdbRDMst.Close()
            gcmdMst.Parameters.Clear()

            ' For example, Fil1=2 with a blank cell sets "F2", and Fil1=3 sets "F4". A non-blank
            ' cell, or any other positive value, leaves the cell as it is, and Fil1=0 clears it.
            If Fil1 > 0 Then
                If Trim(objTarget.Item(xRow, 21)) = "" Then
                    Select Case Fil1
                        Case 1
                            objTarget.Item(xRow, 21) = "F1"
                        Case 2
                            objTarget.Item(xRow, 21) = "F2"
                        Case 3
                            objTarget.Item(xRow, 21) = "F4"
                        Case Else
                            ' Nothing
                    End Select
                End If
            Else
                objTarget.Item(xRow, 21) = ""
            End If

            ' A nonzero Filter2 keeps whatever is already in column 22.
            If Fil2 = 0 Then
                objTarget.Item(xRow, 22) = ""
            End If

            gcmd.CommandText += " ,Filter1=?"
            gcmd.Parameters.AddWithValue("@Filter1", Trim(objTarget.Item(xRow, 21)))
            gcmd.CommandText += " ,Filter2=?"
            gcmd.Parameters.AddWithValue("@Filter2", Trim(objTarget.Item(xRow, 22)))
            gcmd.CommandText += " ,BR1=?"
            gcmd.Parameters.AddWithValue("@BR1", Trim(objTarget.Item(xRow, 23)))
            gcmd.CommandText += " ,BR2=?"
            gcmd.Parameters.AddWithValue("@BR2", Trim(objTarget.Item(xRow, 24)))
            gcmd.CommandText += " ,TypeFlg=" & CIntSafty(objTarget.Item(xRow, 25))
            gcmd.CommandText += " ,KikiFlg_N=" & CLngSafty(objTarget.Item(xRow, 26))
            gcmd.CommandText += " ,Rotation=" & CLngSafty(objTarget.Item(xRow, 27))
            gcmd.CommandText += " WHERE HontID=?"
            ' HontID is bound last because the WHERE placeholder is the final ? in the statement.
            ' It uses the raw cell value rather than xHontID.
            gcmd.Parameters.AddWithValue("@HontID", objTarget.Item(xRow, 4))

            Try
                ' A failed UPDATE is recorded and the loop moves on to the next row.
                gcmd.ExecuteNonQuery()
            Catch ex As Exception
                blnUpdateOK = False
            End Try
            ' Clearing here means the next row's SELECT and INSERT run without leftover
            ' parameters.
            gcmd.Parameters.Clear()
        Next

        ' The result is False if any row's UPDATE failed. Exceptions from the DELETE, SELECT,
        ' INSERT or lookup leave the function instead.
        UpdateHontaiData = blnUpdateOK

    End Function
#End Region

End Class
