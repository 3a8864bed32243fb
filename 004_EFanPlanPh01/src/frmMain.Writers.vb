' Writes the plan held in frmMain's grids and shape collection back to the project database
' through the shared gcmd command. UpdateConnData, UpdateBuzaiDataVHS and UpdateBuzaiDataKitchen
' each empty their table and rebuild it with one row per grid row from row 1. Each of them does
' this inside one transaction on gcmd's connection, committed only after the last row.
' UpdateZukeiDataD replaces one drawing type's shapes in tblZukeiD and clears tblZukeDCon. After
' inserting each shape it calls UpdateZukeiDCon with the same running ID, so the connection-point
' rows refer to that shape.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ' Project writers 004's and 007's frmMain share (moved from 004's frmMain pieces; 007 links this file).

    Private Function UpdateConnData(ByRef objTarget As C1FlexGrid) As Boolean

        Dim intRow As Short, intBuzaiID_1 As Integer, intBuzaiID_2 As Integer

        Dim strTblName As String = "tblConnD"
        Dim blnChk As Boolean
        Dim strRoomName As String = ""


        UpdateConnData = False

        gcmd.Parameters.Clear()

        ' The command must carry the transaction, because OleDb refuses to run a command on a
        ' connection with a pending local transaction unless its Transaction is set. The
        ' connection must already be open for BeginTransaction.
        Dim tmp_Tran As OleDbTransaction = gcmd.Connection.BeginTransaction()
        gcmd.Transaction = tmp_Tran
        Try

        '----- DBの初期化 -----
        gcmd.CommandText = "DELETE from " & strTblName
        ' The table is emptied first so that it ends up holding exactly the grid's pairs.
        gcmd.ExecuteNonQuery()

        For intRow = 1 To objTarget.Rows.Count - 1
            ' Columns 0 and 1 hold the pair of part IDs that keys each row. A cell CInt cannot
            ' convert throws to the outer Catch, which rolls everything back.
            intBuzaiID_1 = CInt(objTarget.Item(intRow, 0))
            intBuzaiID_2 = CInt(objTarget.Item(intRow, 1))

            ' With the table just emptied, a row is found only when an earlier grid row had the
            ' same pair. In that case no insert is made and the UPDATE below overwrites the row,
            ' so with grid rows (3,5) twice only the later row's values remain.
            gcmd.CommandText = "select * from " & strTblName & " WHERE BuzaiID_1=" & CStr(intBuzaiID_1) & " AND BuzaiID_2=" & CStr(intBuzaiID_2) & " order by BuzaiID_1,BuzaiID_2"
            gdbRD = gcmd.ExecuteReader
            blnChk = gdbRD.HasRows
            gdbRD.Close()


            If blnChk = False Then
                gcmd.CommandText = "INSERT INTO " & strTblName & " (BuzaiID_1,BuzaiID_2) values(" & CStr(intBuzaiID_1) & "," & CStr(intBuzaiID_2) & ")"
                gcmd.ExecuteNonQuery()
            End If

            With gcmd
                ' Grid columns map as 2 Dsize, 3 Dlen, 4 Dpos, 5 FloorName, 6 RoomName, 7 RoomID
                ' and 8 Dsyu. Text values have each ' doubled so they stay inside the SQL literal;
                ' for example, 2'F becomes '2''F'.
                .CommandText = "UPDATE " & strTblName & " SET BuzaiID_1=" & objTarget.Item(intRow, 0)
                .CommandText += " ,BuzaiID_2=" & objTarget.Item(intRow, 1)
                .CommandText += " ,Dsize=" & CSngSafty(objTarget.Item(intRow, 2))
                .CommandText += " ,Dlen=" & CSngSafty(objTarget.Item(intRow, 3))
                .CommandText += " ,Dpos=" & CIntSafty(objTarget.Item(intRow, 4))

                .CommandText += " ,FloorName='" & Replace(Convert.ToString(objTarget.Item(intRow, 5)), "'", "''") & "'"
                strRoomName = objTarget.Item(intRow, 6)
                strRoomName = Replace(strRoomName, "'", "''")
                .CommandText += " ,RoomName='" & strRoomName & "'"

                .CommandText += " ,RoomID=" & CIntSafty(objTarget.Item(intRow, 7))

                .CommandText += " ,Dsyu='" & Replace(Convert.ToString(objTarget.Item(intRow, 8)), "'", "''") & "'"

                .CommandText += " WHERE BuzaiID_1=" & CStr(intBuzaiID_1) & " AND BuzaiID_2=" & CStr(intBuzaiID_2)
                ' A failing UPDATE rolls back and returns False without reaching the outer Catch,
                ' and Finally still clears gcmd.Transaction.
                Try
                    .ExecuteNonQuery()
                Catch ex As Exception
                    tmp_Tran.Rollback()
                    Exit Function
                End Try
            End With
        Next intRow

        tmp_Tran.Commit()
        UpdateConnData = True

        Catch
            ' Any other error, from the delete, the select or a conversion, is rolled back and
            ' passed on to the caller.
            tmp_Tran.Rollback()
            Throw
        Finally
            ' Cleared on every path, so later commands on gcmd do not refer to a finished
            ' transaction.
            gcmd.Transaction = Nothing
        End Try

    End Function
    ''' <summary>
    ''' intType is written as the ZumenType of every stored shape and limits the delete to that
    ''' type. The statements here run without a transaction, each taking effect as it executes.
    ''' </summary>
    Public Function UpdateZukeiDataD(ByRef intType As Short) As Boolean


        Dim objTmp As Zukei
        Dim strTmp As String = ""
        Dim strFileName As String = ""
        Dim strKigou As String = ""
        Dim intPosSingleQuump As Short = 0
        Dim intID As Short = 0

        UpdateZukeiDataD = False

        'intType：4 背景
        '         5 ファンシンボル　ほか

        gcmd.Parameters.Clear()

        ' Only this drawing type's shapes are removed; rows of other types stay.
        gcmd.CommandText = "DELETE from tblZukeiD " & " WHERE ZumenType=" & CStr(intType)
        gcmd.ExecuteNonQuery()

        gcmd.Parameters.Clear()

        ' Every connection-point row is removed, whatever its drawing type. Rows come back only
        ' through UpdateZukeiDCon, for shapes written in this call.
        gcmd.CommandText = "DELETE from tblZukeDCon"

        gcmd.ExecuteNonQuery()

        For Each objTmp In mcolZukeis
            ' A paste's range frame (type 44) and its shadow box (type 0 in group 8888), shown until the paste ends, are not stored.
            If objTmp.intType = Zukei.ZukeiType.zktRangeArea Or (objTmp.intType = zktBox And objTmp.lngGroopNo = 8888) Then Continue For
            ' strTmp is reset per shape, so a type matching no Case is saved with the name "".
            strTmp = ""
            Select Case objTmp.intType
                Case zktBackground
                    strTmp = "zktBackground"
                    ' When the background's image path no longer exists, the same file name is
                    ' tried in the project's work folder and then in the picture folder. For
                    ' example, a missing D:\x\plan.bmp becomes strWorkFolder\KanriNo\plan.bmp if
                    ' that exists, else strPictFolder\plan.bmp, even if that is missing too.
                    If Dir(objTmp.strStrings) = "" Then

                        strFileName = GetFileName(objTmp.strStrings)
                        If Trim(strFileName) <> "" Then

                            objTmp.strStrings = gIni.strWorkFolder & "\" & Trim(L_W.KanriNo) & "\" & strFileName
                            If Dir(objTmp.strStrings) = "" Then
                                objTmp.strStrings = gIni.strPictFolder & "\" & strFileName
                            End If
                        End If
                    End If
                Case zktSymbolFan
                    strTmp = "zktSymbolFan"
                Case zktSymbolFan2
                    strTmp = "zktSymbolFan2"
                Case zktSymbolFan3
                    strTmp = "zktSymbolFan3"
                Case zktSymbolFan4
                    strTmp = "zktSymbolFan4"
                Case zktSymbolFan5
                    strTmp = "zktSymbolFan5"
                Case zktSymbolFan6
                    strTmp = "zktSymbolFan6"
                Case zktSymbolFan7
                    strTmp = "zktSymbolFan7"
                Case zktSymbolFan8
                    strTmp = "zktSymbolFan8"
                Case zktSymbolFan9
                    strTmp = "zktSymbolFan9"


                Case zktSymbolVent0
                    strTmp = "zktSymbolVent0"
                Case zktSymbolVent1
                    strTmp = "zktSymbolVent1"
                Case zktSymbolVent2
                    strTmp = "zktSymbolVent2"
                Case zktLabel
                    strTmp = "zktLabel"

                Case zktBox
                    strTmp = "zktBox"
                Case zktFillBox
                    strTmp = "zktFillBox"
                Case zktBoxNonArea
                    strTmp = "zktBoxNonArea"
                Case zktFillBoxRange
                    strTmp = "zktFillBoxRange"
                Case zktFillBoxGril
                    strTmp = "zktFillBoxGril"
                Case zktFillBoxNetu
                    strTmp = "zktFillBoxNetu"
                Case zktFillBoxQhi
                    strTmp = "zktFillBoxQhi"
                Case zktLine
                    strTmp = "zktLine"
                Case zktPicture
                    strTmp = "zktPicture"
                Case zktText
                    strTmp = "zktText"

                Case zktSymbolMainUnit
                    strTmp = "zktSymbolMainUnit"
                Case zktSymbolMainUnit2
                    strTmp = "zktSymbolMainUnit2"
                Case zktSymbolJUnit
                    strTmp = "zktSymbolJUnit"

                Case zktSymbolHoodSp
                    strTmp = "zktSymbolHoodSp"
                Case zktSymbolHoodEx
                    strTmp = "zktSymbolHoodEx"
                Case zktSymbolVentBox
                    strTmp = "zktSymbolVentBox"
                Case zktSymbolYKan
                    strTmp = "zktSymbolYKan"
                Case zktSymbolTYKan
                    strTmp = "zktSymbolTYKan"
                Case zktSymbolKKan
                    strTmp = "zktSymbolKKan"
                Case zktSymbolFloorConnO
                    strTmp = "zktSymbolFloorConnO"
                Case zktSymbolFloorConnI
                    strTmp = "zktSymbolFloorConnI"
                Case zktSymbolAirOut
                    strTmp = "zktSymbolAirOut"
                Case zktSymbolAirIn
                    strTmp = "zktSymbolAirIn"
                Case zktSymbolAirOut2
                    strTmp = "zktSymbolAirOut2"
                Case zktSymbolAirIn2
                    strTmp = "zktSymbolAirIn2"
                Case zktSymbolAirOut3
                    strTmp = "zktSymbolAirOut3"
                Case zktSymbolAirIn3
                    strTmp = "zktSymbolAirIn3"
                Case zktSymbolChanber
                    strTmp = "zktSymbolChanber"
                Case zktBezier
                    strTmp = "zktBezier"
                Case zktBezier3

                    strTmp = "zktBezier3"

                Case zktSymbolDuctConn
                    strTmp = "zktSymbolDuctConn"
                Case zktSymbolDamper
                    strTmp = "zktSymbolDamper"
                Case zktSymbolNano
                    strTmp = "zktSymbolNano"


                Case zktSymbolAirOutVHS
                    strTmp = "zktSymbolAirOutVHS"
                Case zktSymbolAirInVHS
                    strTmp = "zktSymbolAirInVHS"
                Case zktSymbolAirInKitch
                    strTmp = "zktSymbolAirInKitch"

                Case zktSymbolSensor
                    strTmp = "zktSymbolSensor"
                Case zktSymbolSBox
                    strTmp = "zktSymbolSBox"


                Case zktSymbolOutdoorUnit
                    strTmp = "zktSymbolOutdoorUnit"
                Case zktSymbolRoofUnit
                    strTmp = "zktSymbolRoofUnit"
                Case zktSymbolPACUnit
                    strTmp = "zktSymbolPACUnit"
                Case zktSymbolFloorConnV
                    strTmp = "zktSymbolFloorConnV"

            End Select

            ' A zero sngValue9 is saved as 1, so the stored value is never 0.
            If objTmp.sngValue9 = 0 Then
                objTmp.sngValue9 = 1
            End If
            ' The fourth value takes strStrings, the path or text, not the shape's strKigou, which
            ' goes in later.
            strKigou = objTmp.strStrings

            strKigou = Replace(strKigou, "'", "''")



            gcmd.Parameters.Clear()

            ' Type 1 shapes are neither stored nor numbered.
            If objTmp.intType <> 1 Then

                ' intID counts stored shapes from 1 in each call, so skipped shapes leave no gaps
                ' in the IDs. tblZukeDCon rows are keyed by this number.
                intID += 1

                ' The INSERT names no columns, so its 32 values must follow tblZukeiD's column
                ' order exactly. Adding or moving a table column means changing this list.
                gcmd.CommandText = "INSERT INTO tblZukeiD " & "values(" & CStr(objTmp.intZumenID) & "," & CStr(intType) & _
                ",'" & strTmp & "'" & _
                ",'" & strKigou & "'" & _
                "," & CStr(objTmp.lngValue1) & _
                "," & CStr(objTmp.lngValue2) & _
                "," & CStr(objTmp.lngValue3) & _
                "," & CStr(objTmp.lngValue4) & _
                "," & CStr(objTmp.lngValue5) & _
                "," & CStr(objTmp.lngValue6) & _
                "," & CStr(objTmp.lngValue7) & _
                "," & CStr(objTmp.lngValue8) & _
                "," & CStr(objTmp.sngValue9) & _
                "," & CStr(objTmp.lngGroopNo) & _
                "," & CStr(objTmp.lngKikiType) & _
                "," & CStr(objTmp.lngDsize) & _
                "," & CStr(objTmp.lngDsizePos) & _
                ",'" & Replace(objTmp.strKigou, "'", "''") & "'" & _
                "," & CStr(objTmp.lngKigouPos) & _
                ",'" & Replace(objTmp.strHinban, "'", "''") & "'" & _
                "," & CStr(objTmp.lngRoomID) & _
                "," & CStr(objTmp.lngRoomIDSub) & _
                "," & CStr(objTmp.intFaceCnt_R) & _
                "," & CStr(objTmp.intFaceCnt_L) & _
                "," & CStr(objTmp.intFaceCnt_D) & _
                "," & CStr(objTmp.intFaceCnt_U) & _
                "," & CStr(intID) & _
                ",'" & Replace(objTmp.strColorCodeName, "'", "''") & "'" & _
                "," & CStr(objTmp.KigouMove) & _
                "," & CStr(objTmp.KigouX) & _
                "," & CStr(objTmp.KigouY) & _
                "," & CStr(objTmp.Scale_S) & ")"

                gcmd.ExecuteNonQuery()


                ' Called only after the shape row exists, with that row's intID as ZukeiID.
                Call UpdateZukeiDCon(intID, objTmp)
            End If


        Next objTmp

        UpdateZukeiDataD = True

    End Function

    ''' <summary>
    ''' Same rebuild as UpdateConnData, keyed by BuzaiID in grid column 1. Grid column 0 is HontID,
    ''' 5 is Syu, and 2–4 and 6–11 are the numeric values from Width to Box_zeta.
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

        Dim tmp_Tran As OleDbTransaction = gcmd.Connection.BeginTransaction()
        gcmd.Transaction = tmp_Tran
        Try

        ' テーブル <tblBuzaiVHS>をクリア
        gcmd.CommandText = "DELETE from " & tmp_TableName
        ' A BuzaiID cell outside the Short range, e.g. 40000, makes CShort throw out of the
        ' function, and this delete is then rolled back.
        gcmd.ExecuteNonQuery()

        ' 行数分、処理を繰り返す **********************************************
        For tmp_Index = 1 To objTarget.Rows.Count - 1

            ' BuzaiID情報を取得
            tmp_IndexB = CShort(objTarget.Item(tmp_Index, 1))

            ' 登録するテーブルのレコードがあるか調べる
            gcmd.CommandText = "select * from " & tmp_TableName & " WHERE BuzaiID=" & tmp_IndexB & " order by BuzaiID"

            ' As in UpdateConnData, a row is found only when an earlier grid row had the same
            ' BuzaiID, and the later row's values then win.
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
            ' Numeric cells go into the text through CIntSafty or CSngSafty, while HontID, Syu and
            ' BuzaiID are passed as ? parameters.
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
            ' OleDb binds ? by position and ignores the names. These adds must therefore stay in
            ' the order HontID, Syu, BuzaiID, matching where the ? appear in the text.
            gcmd.Parameters.AddWithValue("@HontID", objTarget.Item(tmp_Index, 0))
            gcmd.Parameters.AddWithValue("@Syu", Convert.ToString(objTarget.Item(tmp_Index, 5)))
            gcmd.Parameters.AddWithValue("@BuzaiID", objTarget.Item(tmp_Index, 1))

            ' A failing update rolls back the whole rewrite and False is returned.
            Try
                gcmd.ExecuteNonQuery()
            Catch ex As Exception
                tmp_Tran.Rollback()
                Exit Function
            End Try
            ' Cleared for each row; without this, the next row's three values would follow these
            ' and the wrong ones would bind.
            gcmd.Parameters.Clear()

        Next

        tmp_Tran.Commit()
        ' 成功
        UpdateBuzaiDataVHS = True

        Catch
            tmp_Tran.Rollback()
            Throw
        Finally
            gcmd.Transaction = Nothing
            ' Also clears the parameters left behind when a failed UPDATE exits before the per-row
            ' clear.
            gcmd.Parameters.Clear()
        End Try

    End Function

    ''' <summary>
    ''' Same rebuild as UpdateBuzaiDataVHS, on tblBuzaiKitchen. Grid column 0 is HontID, 1 is
    ''' BuzaiID and 12 is Syu. Columns 2–11 are Width through Distance_C in the order written below,
    ''' 13 is zeta, and 14–16 are GF_Pa, GF_Flg and Box_Flg.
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

        Dim tmp_Tran As OleDbTransaction = gcmd.Connection.BeginTransaction()
        gcmd.Transaction = tmp_Tran
        Try

        ' テーブル <tblBuzaiKitchen>をクリア
        gcmd.CommandText = "DELETE from " & tmp_TableName
        gcmd.ExecuteNonQuery()

        ' 行数分、処理を繰り返す **********************************************
        For tmp_Index = 1 To objTarget.Rows.Count - 1

            ' BuzaiID情報を取得
            tmp_IndexB = CShort(objTarget.Item(tmp_Index, 1))

            ' 登録するテーブルのレコードがあるか調べる
            gcmd.CommandText = "select * from " & tmp_TableName & " WHERE BuzaiID=" & tmp_IndexB & " order by BuzaiID"

            ' A row already exists only when an earlier grid row had the same BuzaiID; the later
            ' row then overwrites it.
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
            ' The ? are bound by position, so the adds below keep the order HontID, Syu, BuzaiID.
            gcmd.CommandText = gcmd.CommandText & " WHERE BuzaiID=?"
            gcmd.Parameters.AddWithValue("@HontID", objTarget.Item(tmp_Index, 0))
            gcmd.Parameters.AddWithValue("@Syu", Convert.ToString(objTarget.Item(tmp_Index, 12)))
            gcmd.Parameters.AddWithValue("@BuzaiID", objTarget.Item(tmp_Index, 1))
            ' A failing UPDATE rolls back the whole rewrite and returns False, and Finally then
            ' clears the transaction and parameters.
            Try
                gcmd.ExecuteNonQuery()
            Catch ex As Exception
                tmp_Tran.Rollback()
                Exit Function
            End Try
            gcmd.Parameters.Clear()

        Next

        ' The commit comes only after every grid row is written, so any failure leaves the table's
        ' previous contents.
        tmp_Tran.Commit()
        ' 成功
        UpdateBuzaiDataKitchen = True

        Catch
            tmp_Tran.Rollback()
            Throw
        Finally
            gcmd.Transaction = Nothing
            gcmd.Parameters.Clear()
        End Try

    End Function

    ''' <summary>
    ''' Writes one tblZukeDCon row per used connection point of a shape, keyed by ZukeiID = intPos
    ''' and SubNo = point index + 1, so point 0 is SubNo 1 and point 19 is SubNo 20. It uses its own
    ''' command on gcnDatabase, which leaves gcmd's text and parameters untouched.
    ''' </summary>
    Private Sub UpdateZukeiDCon(ByVal intPos As Short, ByVal zukeiWork As Zukei)
        Dim cmdDotDDB As New OleDb.OleDbCommand
        Dim rdoZukeiWork As OleDb.OleDbDataReader
        Dim n As Short
        Dim DB_flg As Boolean
        'DBへの接続
        cmdDotDDB.Connection = gcnDatabase
        For n = 0 To 19
            ' An empty Face marks an unused point and is skipped, so SubNo numbers can have gaps.
            If zukeiWork.ConPointWork(n).Face <> "" Then
                cmdDotDDB.Parameters.Clear()
                '存在チェック
                cmdDotDDB.CommandText = "select * from tblZukeDCon WHERE ZukeiID = " & intPos & " AND SubNo=" & n + 1
                rdoZukeiWork = cmdDotDDB.ExecuteReader

                ' When called from UpdateZukeiDataD, the table was just cleared and each intPos is
                ' new, so the insert runs. The check matters only when a row for this ZukeiID and
                ' SubNo already exists.
                DB_flg = rdoZukeiWork.Read
                rdoZukeiWork.Close()
                If DB_flg = False Then
                    '登録がなければ追加処理
                    cmdDotDDB.CommandText = "INSERT INTO tblZukeDCon (ZukeiID,SubNo) values(" & intPos & "," & n + 1 & ")"
                    cmdDotDDB.ExecuteNonQuery()
                End If
                '登録
                cmdDotDDB.CommandText = "UPDATE tblZukeDCon SET ZumenID=" & zukeiWork.intZumenID
                cmdDotDDB.CommandText &= " ,Face=?"
                cmdDotDDB.CommandText &= " ,Syu=?"
                cmdDotDDB.CommandText &= " ,Dsize=" & zukeiWork.ConPointWork(n).Dsize
                cmdDotDDB.CommandText &= " WHERE ZukeiID=" & intPos & " AND SubNo=" & n + 1
                ' & "" turns a Nothing Face or Syu into an empty string before binding. The two
                ' adds follow the order of the ? in the text.
                cmdDotDDB.Parameters.AddWithValue("@Face", zukeiWork.ConPointWork(n).Face & "")
                cmdDotDDB.Parameters.AddWithValue("@Syu", zukeiWork.ConPointWork(n).Syu & "")
                ' Errors are ignored, so a failed point leaves a row holding only ZukeiID and
                ' SubNo, and the loop goes on to the next point.
                Try
                    cmdDotDDB.ExecuteNonQuery()
                Catch ex As Exception
                End Try

            End If
        Next
    End Sub

End Class
