' Rebuilds the parts table tblBuzaiD from the rows of a C1FlexGrid, one table record per grid row
' from row 1 on. A first pass fills the ring-plate flag in column 19 for rows coded A, G or H, so
' that the flag is stored with the rest of the row. The table is then emptied. Each row is
' inserted by its BuzaiID if no record has it yet, then updated with all grid columns through the
' shared command and reader in basFanPlanning. Positional parameters and inline values are mixed
' in one UPDATE, so the order of the appended SQL text and the added parameters must match.
Option Strict Off
Option Explicit On

Imports System.Data.OleDb
Imports VB = Microsoft.VisualBasic

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Besides writing the table, this changes the grid itself, because column 19 may be set in the
    ''' first loop. Any exception outside the UPDATE try block, such as from the DELETE or INSERT,
    ''' leaves the function without a return value.
    ''' </summary>
    Public Function UpdateBuzaiData(ByRef objTarget As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean

        Dim sTableName As String = "tblBuzaiD"
        ' With Option Strict Off, assigning column 2 to the Short bzID converts it implicitly, and
        ' IDs outside -32768..32767 raise an overflow before any SQL runs for that row.
        Dim r, bzID As Short

        Dim trcall As Boolean
        Dim bFailed As Boolean = False
        UpdateBuzaiData = False
        Dim TmpRing As String = ""

        '*****2014/03/12. Adding start.
        Dim TmpRingHosei As String = ""
        '*****2014/03/12. Adding end.

        For r = 1 To objTarget.Rows.Count - 1
            ' VB Or evaluates all three comparisons. Rows with any other code keep whatever column
            ' 19 already holds.
            If objTarget(r, 4) = "A" Or objTarget(r, 4) = "G" Or objTarget(r, 4) = "H" Then        'リングプレートか(A)パネル(G)か(H)
                ' Only an unset flag (0) is decided here, so a value set earlier or loaded with
                ' the grid is kept as it is.
                If objTarget(r, 19) = 0 Then
                    TmpRing = basFigure.GetRingPlate(objTarget(r, 3))     '(FormC2)品番を解析して定型図に従ったRP品番に仮設定する
                    'リングプレート品番解析(カタログ外品番・RP有・バン穴有・RP品番共通カタログ参照)
                    '******************************************************************************
                    If Trim(TmpRing) <> "" Then
                        ' 1 means a ring-plate part number came back for the column 3 part number,
                        ' and 9 means a blank one. Both are stored later as Ring_Sw.
                        objTarget(r, 19) = 1
                    Else
                        objTarget(r, 19) = 9
                    End If
                End If
            End If
        Next

        ' Leftover parameters on the shared command would otherwise go with the DELETE and every
        ' later statement.
        basFanPlanning.gcmd.Parameters.Clear()
        ' Every call replaces the whole table, so records for BuzaiIDs no longer in the grid are
        ' gone afterwards.
        basFanPlanning.gcmd.CommandText = "DELETE from " & sTableName
        basFanPlanning.gcmd.ExecuteNonQuery()


        For r = 1 To objTarget.Rows.Count - 1
            bzID = objTarget(r, 2)

            'コマンドオブジェクト生成
            basFanPlanning.gcmd.CommandText = "select * from " & sTableName _
                            & " WHERE BuzaiID=" & bzID _
                            & " order by BuzaiID"

            'DataReaderオブジェクト作成
            basFanPlanning.gdbRD = basFanPlanning.gcmd.ExecuteReader()

            ' The table was just emptied, so a record is found only when an earlier grid row in
            ' this loop had the same BuzaiID. That row's values are then overwritten by this one.
            trcall = basFanPlanning.gdbRD.HasRows       '行の有無           

            ' The reader must be closed before the same command and connection can run the INSERT
            ' or UPDATE.
            basFanPlanning.gdbRD.Close()

            If trcall = False Then           '行がなければInsertでレコードを作成
                basFanPlanning.gcmd.CommandText = "INSERT INTO " & sTableName _
                                                   & " (BuzaiID) values(" & bzID & ")"
                basFanPlanning.gcmd.ExecuteNonQuery()
            End If

            ' OleDb binds ? markers by position, not by the @ names. Each AddWithValue must follow
            ' the text that adds its own ?.
            basFanPlanning.gcmd.CommandText = "UPDATE " & sTableName _
                            & " SET ZumenID=?"
            basFanPlanning.gcmd.Parameters.AddWithValue("@ZumenID", objTarget(r, 0))
            basFanPlanning.gcmd.CommandText += " ,HontID=?"
            basFanPlanning.gcmd.Parameters.AddWithValue("@HontID", objTarget(r, 1))
            basFanPlanning.gcmd.CommandText += " ,Hinban=?"
            ' Appending "" turns a Nothing cell into an empty string before it is bound.
            basFanPlanning.gcmd.Parameters.AddWithValue("@Hinban", objTarget(r, 3) & "")
            basFanPlanning.gcmd.CommandText += " ,Kigou=?"
            basFanPlanning.gcmd.Parameters.AddWithValue("@Kigou", objTarget(r, 4) & "")
            basFanPlanning.gcmd.CommandText += " ,Syu=?"
            basFanPlanning.gcmd.Parameters.AddWithValue("@Syu", objTarget(r, 5) & "")
            basFanPlanning.gcmd.CommandText += " ,Name=?"
            basFanPlanning.gcmd.Parameters.AddWithValue("@Name", objTarget(r, 6) & "")
            basFanPlanning.gcmd.CommandText += " ,P1=" & CSngSafty(objTarget(r, 7))
            ' The grid value is divided by 1000 before storing, so 150 is written as 0.15. DsizeW
            ' and DsizeH are scaled the same way.
            basFanPlanning.gcmd.CommandText += " ,Dsize=" & CSngSafty(objTarget(r, 8)) / 1000
            basFanPlanning.gcmd.CommandText += " ,Dlen=" & CSngSafty(objTarget(r, 9))
            basFanPlanning.gcmd.CommandText += " ,Dpos=" & CIntSafty(objTarget(r, 10))
            basFanPlanning.gcmd.CommandText += " ,Mas=" & CSngSafty(objTarget(r, 11))
            basFanPlanning.gcmd.CommandText += " ,FloorName=?"
            basFanPlanning.gcmd.Parameters.AddWithValue("@FloorName", objTarget(r, 12) & "")

            '*****2014/03/13. Modified.Start.
            '(prefix ['] is dismissed)
            TmpRingHosei = objTarget(r, 13)
            ' RoomName is put inline as a quoted literal, so each single quote is doubled,
            ' starting at the first character: A'B becomes A''B.
            TmpRingHosei = Replace(TmpRingHosei, "'", "''", 1)   '***2015.9.8修正
            basFanPlanning.gcmd.CommandText += " ,RoomName='" & TmpRingHosei & "'"
            '*****2014/03/13. Modified.End.

            basFanPlanning.gcmd.CommandText += " ,RoomID=" & CSngSafty(objTarget(r, 14))         '***2015.9.8追加


            basFanPlanning.gcmd.CommandText += " ,Dsyu=?"
            basFanPlanning.gcmd.Parameters.AddWithValue("@Dsyu", objTarget(r, 15) & "")
            basFanPlanning.gcmd.CommandText += " ,Dp1=" & CSngSafty(objTarget(r, 16))
            basFanPlanning.gcmd.CommandText += " ,DlenZ=" & CSngSafty(objTarget(r, 17))
            basFanPlanning.gcmd.CommandText += " ,DposZ=" & CIntSafty(objTarget(r, 18))
            basFanPlanning.gcmd.CommandText += " ,Ring_Sw=" & CIntSafty(objTarget(r, 19))
            basFanPlanning.gcmd.CommandText += " ,FloorID=" & CIntSafty(objTarget(r, 20))               '***2015.9.17追加
            basFanPlanning.gcmd.CommandText += " ,PaipeSw_Flg=" & CIntSafty(objTarget(r, 21))
            basFanPlanning.gcmd.CommandText += " ,PaipeDpos_Flg=" & CIntSafty(objTarget(r, 22))
            basFanPlanning.gcmd.CommandText += " ,IAQ_SW=" & CIntSafty(objTarget(r, 23))
            basFanPlanning.gcmd.CommandText += " ,AreaNo=" & CIntSafty(objTarget(r, 24))
            basFanPlanning.gcmd.CommandText += " ,ApplyKbn=" & CIntSafty(objTarget(r, 25))
            basFanPlanning.gcmd.CommandText += " ,SWHinban=?"
            basFanPlanning.gcmd.Parameters.AddWithValue("@SWHinban", Trim(objTarget(r, 26)))
            basFanPlanning.gcmd.CommandText += " ,LVHinban=?"
            basFanPlanning.gcmd.Parameters.AddWithValue("@LVHinban", Trim(objTarget(r, 27)))
            basFanPlanning.gcmd.CommandText += " ,Qcheck_G=" & CIntSafty(objTarget(r, 28))
            basFanPlanning.gcmd.CommandText += " ,Qcheck_H=" & CIntSafty(objTarget(r, 29))

            '2012/08/08 追加
            basFanPlanning.gcmd.CommandText += " ,zetaRA=" & CSngSafty(objTarget(r, 30))
            basFanPlanning.gcmd.CommandText += " ,zetaSA=" & CSngSafty(objTarget(r, 31))
            basFanPlanning.gcmd.CommandText += " ,DsizeW=" & CSngSafty(objTarget(r, 32)) / 1000
            basFanPlanning.gcmd.CommandText += " ,DsizeH=" & CSngSafty(objTarget(r, 33)) / 1000

            ' This is the last ?, so the @BuzaiID value must be the last parameter added.
            basFanPlanning.gcmd.CommandText += " WHERE BuzaiID=?"
            basFanPlanning.gcmd.Parameters.AddWithValue("@BuzaiID", objTarget(r, 2))

            ' A failed row prints its part number and is marked as failed, and the loop goes on; an inserted row then
            ' keeps only its BuzaiID.
            Try
                basFanPlanning.gcmd.ExecuteNonQuery()
            Catch exp As Exception
                Debug.Print(objTarget(r, 3))
                bFailed = True
            End Try
            ' Clearing after each row lets the next row's first parameter bind to its first ?.
            ' Without it, the values would shift onto the wrong columns.
            basFanPlanning.gcmd.Parameters.Clear()

        Next

        ' False is returned when some row updates failed.
        UpdateBuzaiData = Not bFailed

    End Function

End Class
