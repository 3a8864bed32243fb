' Saves the room-settings screen to the project database. UpdateRoomData first checks the
' shared-area breakdown grids and the drawing assignment on flexRoom. If either check fails, it
' shows a message and returns False; otherwise it opens the database with OpenKenDB and installs
' an error handler. It then rebuilds tblRoom and tblRoomCalc from flexRoom, prunes tblHinban and
' tblBuzai equipment rows, and writes the method, phase, ventilation and room-pattern settings.
' All SQL runs through the shared gcmd command and gdbRD reader, so each reader must be closed
' before gcmd executes again.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Imports VB = Microsoft.VisualBasic
Imports System.Data.OleDb
Imports System.Math

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "部屋情報更新"
    ''' <summary>
    ''' 部屋情報更新
    ''' </summary>
    Private Function UpdateRoomData() As Boolean

        Dim lngRoomID As Integer
        Dim strSyousaiPat As String
        Dim strSql As String
        Dim strTerminal As String
        Dim strRoomName As String = ""
        Dim strFloorNo As String = ""
        Dim intFlg As Boolean
        Dim intRet As Integer

        Dim intRow As Short
        Dim intVentChk As Short
        Dim intVenti As Short
        Dim bytCntS As Short
        Dim bytSyousai As Short
        Dim bytZumen As Short
        Dim bytAreaNo As Short
        Dim bytApply As Short
        Dim bytKikiType_0 As Short
        Dim bytKikiType_1 As Short
        Dim bytRoomArea As Short
        Dim intRoomBlockID As Short
        Dim bytColorCode As Short

        strSql = ""

        bytCntS = 0

        ' The result stays False on every early exit and in the error handler; only the final
        ' Return True reports success.
        UpdateRoomData = False

        ' mintRoomAreaChk is reset here and set to 1 only when the negative-area check below
        ' rejects the save, so callers can tell that case apart from other failures.
        mintRoomAreaChk = 0

        Dim bytKisai As Short
        Dim bytArea As Short
        bytKisai = 0

        ' Each shared area 1..gintMaxAreaNo has its own breakdown grid, and a negative value in
        ' its Area_Kisai_Nasi row means the rooms claim more area than the total. Despite its
        ' name, intRow walks the grid's columns here, skipping column 0, and bytKisai keeps the
        ' first offending column.
        For bytCntS = 1 To basRoomList.gintMaxAreaNo

            bytKisai = 0
            For intRow = 1 To flexAreaCalcArea(bytCntS).Cols.Count - 1
                If CDecSafty(flexAreaCalcArea(bytCntS).Item(basRoomList.flexAreaCalcRow.Area_Kisai_Nasi, intRow)) < 0 Then
                    bytKisai = intRow
                    Exit For
                End If
            Next intRow
            If bytKisai > 0 Then

                ' strSql is reused as a message buffer. The message quotes the header in row 0,
                ' the total in row 1 and the room sum in row 5 of the offending column; for
                ' example, -2.5 in Area_Kisai_Nasi is reported as 2.5 ㎡ too many.
                strSql = "「" & Trim(flexAreaCalcArea(bytCntS).Item(0, bytKisai)) & "」"
                strSql = strSql & "の合計面積がマイナスになります。" & vbCrLf

                strSql = strSql & "　　全　体：" & flexAreaCalcArea(bytCntS).Item(1, bytKisai) & " ㎡" & vbCrLf
                strSql = strSql & "　　部屋計：" & flexAreaCalcArea(bytCntS).Item(5, bytKisai) & " ㎡" & vbCrLf

                strSql = strSql & "　※ 各部屋の合計面積が " & (-1 * CDecSafty(flexAreaCalcArea(bytCntS).Item(basRoomList.flexAreaCalcRow.Area_Kisai_Nasi, bytKisai))) & " ㎡ 多くなります。" & vbCrLf

                strSql = strSql & vbCrLf

                strSql = strSql & "ご確認ください。（共用" & bytCntS & "）"

                MsgBox(strSql, MsgBoxStyle.Information, "面積入力確認")

                ' Stops at the first failing area before any database write; UpdateRoomData is
                ' still False.
                mintRoomAreaChk = 1
                Exit Function

            End If
        Next bytCntS

        ' When mintRevSw is 1 and fan equipment (KikiType=0) already exists in tblHinban, the user
        ' is told to rerun selection, but the save continues. The reader is closed at once because
        ' gcmd is reused.
        If mintRevSw = 1 Then
            gcmd.CommandText = "SELECT * FROM tblHinban WHERE KikiType=0"
            gdbRD = gcmd.ExecuteReader
            intFlg = gdbRD.Read
            gdbRD.Close()

            If intFlg = True Then
                MsgBox("機器選定に関わる部屋情報が変更されています。" & Chr(13) & Chr(10) & _
                       "機器設定画面で『再自動選定』ボタンを押して機器を再選定して下さい。", _
                       MsgBoxStyle.Information, "部屋設定変更")
            End If
        End If

        '面積ZERO　時　換気量計算

        For intRow = 1 To flexRoom.Rows.Count - 1
            If CDecSafty(flexRoom.GetData(intRow, 9)) < 0.0001 Or CDecSafty(flexRoom.GetData(intRow, 16)) < 0.0001 Then
            End If
        Next intRow

        'サマリ用の図面名取得

        Dim intSaveRow As Short
        intSaveRow = 0

        ' Finds the first row whose drawing column 20 still holds the unset label; intSaveRow
        ' stays 0 if there is none.
        For intRow = 1 To flexRoom.Rows.Count - 1
            If flexRoom.GetData(intRow, 20) = "未設定" Then
                intSaveRow = intRow
                Exit For
            End If
        Next

        ' A mintSaveZumenChk of 1 skips the drawing check once and clears the flag, so the next
        ' call checks again.
        If mintSaveZumenChk = 1 Then
            mintSaveZumenChk = 0
        Else
            ' With at least one drawing and an unset row, saving is refused and the toolbar
            ' buttons for later steps are disabled. If mintSaveRoomDataChk is also 1, each later
            ' phase whose gtblPhaseFlg entry is 1 is set to 8 in tblPhase.
            If L_W.ZumenCnt > 0 Then
                If intSaveRow > 0 Then
                    Call MsgBox("表示図面の設定が未設定のままです。" & vbCrLf & "図面を設定してください。", MsgBoxStyle.Information, "表示図面の設定")
                    tlsMenuBtn5.Enabled = False
                    tlsMenuBtn51.Enabled = False
                    tlsMenuBtn52.Enabled = False
                    tlsMenuBtn53.Enabled = False
                    tlsMenuBtn6.Enabled = False
                    tlsMenuBtn7.Enabled = False
                    tlsMenuBtn8.Enabled = False

                    If mintSaveRoomDataChk = 1 Then
                        If gtblPhaseFlg(7) = 1 Then
                            gcmd.CommandText = "Update tblPhase SET mcintPhaseSelect = 8"
                            gcmd.ExecuteNonQuery()
                        End If
                        If gtblPhaseFlg(9) = 1 Then
                            gcmd.CommandText = "Update tblPhase SET mcintPhasePlanning = 8"
                            gcmd.ExecuteNonQuery()
                        End If
                        If gtblPhaseFlg(10) = 1 Then
                            gcmd.CommandText = "Update tblPhase SET mcintPhaseCalcDuctSpec = 8"
                            gcmd.ExecuteNonQuery()
                        End If
                        If gtblPhaseFlg(11) = 1 Then
                            gcmd.CommandText = "Update tblPhase SET mcintPhaseCalcDuct = 8"
                            gcmd.ExecuteNonQuery()
                        End If
                        If gtblPhaseFlg(12) = 1 Then
                            gcmd.CommandText = "Update tblPhase SET mcintPhaseEdit1 = 8"
                            gcmd.ExecuteNonQuery()
                        End If
                        If gtblPhaseFlg(13) = 1 Then
                            gcmd.CommandText = "Update tblPhase SET mcintPhaseEdit2 = 8"
                            gcmd.ExecuteNonQuery()
                        End If
                        If gtblPhaseFlg(14) = 1 Then
                            gcmd.CommandText = "Update tblPhase SET mcintPhasePrint = 8"
                            gcmd.ExecuteNonQuery()
                        End If
                    End If


                    ' This branch is reached only when the flag was not 1. A flag of 0 puts the
                    ' cursor on the unset drawing cell and returns False without saving rooms.
                    If mintSaveZumenChk = 0 Then
                        flexRoom.Row = intSaveRow
                        flexRoom.Col = 20
                        flexRoom.Focus()
                        Exit Function
                    Else
                        mintSaveZumenChk = 0
                    End If

                End If
            End If
        End If

        ' From here on, any runtime error jumps to checkError, which reports it and exits with
        ' False. Rows written before the error remain in the database.
        On Error GoTo checkError

        'データベースオープン
        OpenKenDB(L_W.KanriNo, gIni.strWorkFolder)

        strSql = "tblRoom"

        'レコード取得
        gcmd.CommandText = "SELECT * FROM " & strSql & " ORDER BY RoomID ASC;"
        gdbRD = gcmd.ExecuteReader
        lngRoomID = 0

        ' Rows arrive in ascending RoomID order, so after the loop lngRoomID holds the highest
        ' RoomID, or 0 when tblRoom is empty. The string is converted implicitly because Option
        ' Strict is Off.
        While gdbRD.Read
            lngRoomID = gdbRD.Item("RoomID").ToString
        End While

        'リードクローズ
        gdbRD.Close()

        'コマンドパラメータクリア
        gcmd.Parameters.Clear()

        '操作対象が未選択or対象外の階の部屋を削除
        gcmd.CommandText = "DELETE FROM " & strSql & " WHERE ZumenID<9"
        ' Every row rewritten below gets ZumenID 1-4 or 8, so this delete removes the rows the
        ' previous save wrote. Rows with ZumenID 9 or above are left untouched.
        gcmd.ExecuteNonQuery()

        Dim lngDanmenFan As Long

        ' Only rows whose Syousai column is 0 go to tblRoom; Syousai 1 rows are breakdown rows
        ' handled in the tblRoomCalc pass further down.
        For intRow = 1 To flexRoom.Rows.Count - 1
            bytSyousai = CIntSafty(flexRoom.Item(intRow, flexRoomTextMatrixIndex.Syousai))
            If bytSyousai = 0 Then
                ' A room without an ID (column 23 = 0) gets the next value of the form-level
                ' counter mlngRoomID. The ID is written back into the grid so the later equipment
                ' and breakdown passes see it.
                If CLngSafty(flexRoom.GetData(intRow, 23)) = 0 Then

                    mlngRoomID = mlngRoomID + 1
                    flexRoom.Item(intRow, 23) = mlngRoomID

                End If
                ' With drawings present, column 19 is always recomputed from the label in column
                ' 20: blank or unset gives 8, and drawing 1-4 in half- or full-width digits gives
                ' 1-4. bytZumen is not reset per row, so an unmatched label keeps the previous
                ' row's value, or 0 on the first row.
                If L_W.ZumenCnt > 0 Then
                    If CIntSafty(flexRoom.GetData(intRow, 19)) = 0 Then

                        strTerminal = flexRoom.GetData(intRow, 20)

                        Select Case strTerminal

                            Case "", "未設定"
                                bytZumen = 8

                            Case "図面1", "図面１"
                                bytZumen = 1

                            Case "図面2", "図面２"
                                bytZumen = 2

                            Case "図面3", "図面３"
                                bytZumen = 3

                            Case "図面4", "図面４"
                                bytZumen = 4

                        End Select

                        flexRoom.SetData(intRow, 19, bytZumen)

                    Else
                        strTerminal = flexRoom.GetData(intRow, 20)
                        Select Case strTerminal

                            Case "", "未設定"
                                bytZumen = 8

                            Case "図面1", "図面１"
                                bytZumen = 1

                            Case "図面2", "図面２"
                                bytZumen = 2

                            Case "図面3", "図面３"
                                bytZumen = 3

                            Case "図面4", "図面４"
                                bytZumen = 4

                        End Select

                        flexRoom.SetData(intRow, 19, bytZumen)

                    End If
                Else
                    ' Without drawings, only an empty ZumenID is filled in, with 8; an existing
                    ' value is kept.
                    If CIntSafty(flexRoom.GetData(intRow, 19)) = 0 Then
                        flexRoom.SetData(intRow, 19, 8)
                    End If
                End If

                ' Checkbox columns 11 and 12 become the 0/1 KikiType_0 and KikiType_1 flags stored
                ' on the room.
                If flexRoom.GetData(intRow, 11) = True Then
                    bytKikiType_0 = 1
                Else
                    bytKikiType_0 = 0
                End If

                If flexRoom.GetData(intRow, 12) = True Then
                    bytKikiType_1 = 1
                Else
                    bytKikiType_1 = 0
                End If

                ' ColorCode is 1 only for the exact beige label in column 21; any other text gives
                ' 0.
                If flexRoom.GetData(intRow, 21) = "ﾍﾞｰｼﾞｭ色" Then
                    bytColorCode = 1
                Else
                    bytColorCode = 0
                End If

                bytAreaNo = 1 : bytApply = 0

                strSyousaiPat = Trim(flexRoom.GetData(intRow, 4))

                Select Case strSyousaiPat


                    Case "対象外"
                        bytApply = 1

                    Case "個別"
                        bytApply = 2

                    Case "全体"
                        bytApply = 3

                    Case "共用", "共用1"
                        bytApply = 51

                    Case "共用2"
                        bytApply = 52

                    Case "共用3"
                        bytApply = 53

                    Case "共用4"
                        bytApply = 54

                    Case "共用5"
                        bytApply = 55

                    Case "共用6"
                        bytApply = 56

                    Case ""
                        bytApply = 51

                    Case Else
                        bytApply = 51

                End Select
                ' The ApplyKbn value that is written comes from the grid's ApplyKbnCode column.
                bytApply = CIntSafty(flexRoom.Item(intRow, flexRoomTextMatrixIndex.ApplyKbnCode))
                ' An empty area number is treated as area 1 before the adjustments below.
                bytArea = CIntSafty(flexRoom.Item(intRow, flexRoomTextMatrixIndex.Area))

                If bytArea = 0 Then
                    bytArea = 1
                End If

                If bytApply = 2 Then
                    bytArea = 0
                End If

                ' 適用条件による調整ロジック
                Select Case bytApply
                    Case 2
                        ' 部屋個別ケースではエリアNo.を0.
                        bytArea = 0
                    Case 51 To 56
                        ' 共調(共用 1-6)ケースではエリアNo.は適用No.と一致 
                        bytArea = bytApply - 50
                    Case 3
                        ' 全体ケースは入力されたエリアNo.を採用(変更なし)
                    Case Else
                        ' その他(対象外のケース)では1として保存.	
                        bytArea = 1
                End Select

                ' Examples: ApplyKbn 53 gives AreaNo 3 whatever the Area column held. ApplyKbn 3
                ' with Area 2 keeps 2. ApplyKbn 1 gives 1.
                bytAreaNo = bytArea

                bytKisai = 0

                ' RoomTypeID is the position of the column 13 label among the seven fixed terminal
                ' types. It runs from 1 for the supply-air living room to 7 for other exhaust;
                ' blank or unknown labels give 0.
                strTerminal = Trim(flexRoom.GetData(intRow, 13))

                Select Case strTerminal

                    Case "居室(給気)"
                        bytKisai = 1

                    Case "トイレ(排気)"
                        bytKisai = 2

                    Case "洗面所(排気)"
                        bytKisai = 3

                    Case "浴室(排気)"
                        bytKisai = 4

                    Case "廊下(排気)"
                        bytKisai = 5

                    Case "レンジ(排気)"
                        bytKisai = 6

                    Case "その他(排気)"
                        bytKisai = 7

                    Case ""
                        bytKisai = 0
                    Case Else
                        bytKisai = 0
                End Select


                intRoomBlockID = CIntSafty(flexRoom.GetData(intRow, 18))

                'データ追加

                gcmd.Parameters.Clear()
                ' A placeholder row keyed by the grid row number is inserted first, then filled by
                ' an UPDATE matched on SeqNumber.
                gcmd.CommandText = "INSERT INTO " & strSql & " (SeqNumber) VALUES (" & intRow & ")"
                gcmd.ExecuteNonQuery()

                gcmd.Parameters.Clear()

                strFloorNo = flexRoom.GetData(intRow, 5)
                ' The Floor column keeps only the first four characters, so "10F-A1" becomes
                ' "10F-"; the full text goes to FloorNew.
                If strFloorNo.Length > 4 Then
                    strFloorNo = strFloorNo.Remove(4, strFloorNo.Length - 4)
                End If

                strRoomName = flexRoom.GetData(intRow, 6)

                ' Line breaks typed into a room name are stripped so the stored name is a single
                ' line.
                If Trim(strRoomName) <> "" Then
                    strRoomName = strRoomName.Replace(vbCr, "").Replace(vbLf, "")
                End If

                ' Numeric values are concatenated into the SQL text, while the four text fields
                ' use ? placeholders.
                gcmd.CommandText = "UPDATE " & strSql & " SET " & _
                                    "ZumenID=" & CIntSafty(flexRoom.GetData(intRow, 19)) & "," & _
                                    "SeqNumber=" & intRow & "," & _
                                    "Floor=?," & _
                                    "RoomName=?," & _
                                    "RoomHeight=" & CDecSafty(flexRoom.GetData(intRow, 10)) & "," & _
                                    "RoomType=?," & _
                                    "CalcType=" & CIntSafty(flexRoom.GetData(intRow, 22)) & "," & _
                                    "RoomAreaInputM2=" & CDecSafty(flexRoom.GetData(intRow, 9)) & "," & _
                                    "RoomAreaInputJou=" & CDecSafty(flexRoom.GetData(intRow, 8)) & "," & _
                                    "RoomArea=" & CDecSafty(flexRoom.GetData(intRow, 9)) & "," & _
                                    "RoomCapacity=" & CDecSafty(flexRoom.GetData(intRow, 16)) & "," & _
                                    "RoomID=" & CLngSafty(flexRoom.GetData(intRow, 23)) & "," & _
                                    "Ventilation=" & CDecSafty(flexRoom.GetData(intRow, 14)) & "," & _
                                    "ColorCode=" & bytColorCode & "," & _
                                    "MatArea=" & CDecSafty(flexRoom.GetData(intRow, 25)) & "," & _
                                    "KikiType_0=" & bytKikiType_0 & "," & _
                                    "KikiType_1=" & bytKikiType_1 & "," & _
                                    "X1=" & CLngSafty(flexRoom.GetData(intRow, 26)) & "," & _
                                    "Y1=" & CLngSafty(flexRoom.GetData(intRow, 27)) & "," & _
                                    "X2=" & CLngSafty(flexRoom.GetData(intRow, 28)) & "," & _
                                    "Y2=" & CLngSafty(flexRoom.GetData(intRow, 29)) & "," & _
                                    "AreaNo=" & bytAreaNo & "," & _
                                    "ApplyKbn=" & bytApply & "," & _
                                    "FloorID=" & CIntSafty(flexRoom.GetData(intRow, 2)) & "," & _
                                    "FloorNew=?," & _
                                    "RoomTypeID=" & bytKisai & "," & _
                                    "RoomBlockID=" & intRoomBlockID & _
                                    " WHERE SeqNumber=" & intRow
                ' OleDb binds ? placeholders by position, not by name. These four AddWithValue
                ' calls must therefore stay in the order Floor, RoomName, RoomType, FloorNew, as
                ' in the SQL. Appending "" turns a Nothing cell into an empty string.
                gcmd.Parameters.AddWithValue("@Floor", strFloorNo)
                gcmd.Parameters.AddWithValue("@RoomName", strRoomName & "")
                gcmd.Parameters.AddWithValue("@RoomType", CStr(flexRoom.GetData(intRow, 13) & ""))
                gcmd.Parameters.AddWithValue("@FloorNew", CStr(flexRoom.GetData(intRow, 5) & ""))

                intRet = gcmd.ExecuteNonQuery()
                ' Parameters are cleared after each statement because gcmd is shared and leftover
                ' parameters would be bound to the next command.
                gcmd.Parameters.Clear()

            End If
        Next intRow

        '削除対象部屋があれば機器表データ削除
        For intRow = 0 To lstDelRoom.Items.Count - 1
            ' For each non-empty lstDelRoom entry, the room's equipment rows are removed from
            ' tblHinban and tblBuzai. The list is then cleared so those IDs are not processed
            ' again on the next save.
            If lstDelRoom.Items(intRow).ToString <> "" Then
                gcmd.Parameters.Clear()
                gcmd.CommandText = "DELETE FROM tblHinban WHERE RoomID=" & CLngSafty(lstDelRoom.Items(intRow))
                gcmd.ExecuteNonQuery()
                gcmd.CommandText = "DELETE FROM tblBuzai WHERE RoomID=" & CLngSafty(lstDelRoom.Items(intRow))
                gcmd.ExecuteNonQuery()
            End If
        Next
        lstDelRoom.Items.Clear()

        ' Prunes equipment for main rows by checkbox. Both boxes off removes all of the room's
        ' equipment rows; only column 12 on removes KikiType=0 rows; only column 11 on removes
        ' KikiType=1 rows; both on removes nothing.
        For intRow = 1 To flexRoom.Rows.Count - 1
            bytSyousai = CIntSafty(flexRoom.Item(intRow, flexRoomTextMatrixIndex.Syousai))
            If bytSyousai = 0 Then
                If flexRoom.GetData(intRow, 11) = True Then
                    bytKikiType_0 = 1
                Else
                    bytKikiType_0 = 0
                End If

                If flexRoom.GetData(intRow, 12) = True Then
                    bytKikiType_1 = 1
                Else
                    bytKikiType_1 = 0
                End If

                If (bytKikiType_0 = 0 And bytKikiType_1 = 0) Then

                    'レンジ同時排気非対象

                    lngRoomID = CLngSafty(flexRoom.Item(intRow, flexRoomTextMatrixIndex.RoomID))

                    'ID削除
                    gcmd.CommandText = "DELETE FROM tblHinban WHERE RoomID=" & lngRoomID
                    gcmd.ExecuteNonQuery()
                    gcmd.CommandText = "DELETE FROM tblBuzai WHERE RoomID=" & lngRoomID
                    gcmd.ExecuteNonQuery()
                Else
                    If bytKikiType_0 = 0 Then
                        'Fan処理用機器表オープン
                        lngRoomID = CLngSafty(flexRoom.Item(intRow, flexRoomTextMatrixIndex.RoomID))

                        'レコード取得
                        gcmd.CommandText = "SELECT * FROM tblHinban WHERE RoomID=" & lngRoomID & " AND KikiType=0"
                        ' Read is used only as an existence check deciding whether the deletes
                        ' run. The reader is closed first because gcmd cannot execute while it is
                        ' open.
                        gdbRD = gcmd.ExecuteReader
                        intFlg = gdbRD.Read
                        gdbRD.Close()

                        If intFlg = True Then       ' 削除
                            gcmd.CommandText = "DELETE FROM tblHinban WHERE RoomID=" & lngRoomID & " AND KikiType=0"
                            gcmd.ExecuteNonQuery()
                            gcmd.CommandText = "DELETE FROM tblBuzai WHERE RoomID=" & lngRoomID & " AND KikiType=0"
                            gcmd.ExecuteNonQuery()
                        End If
                    Else
                        If bytKikiType_1 = 0 Then

                            ' bytRoomArea serves here as a marker. A range-exhaust room with only
                            ' column 11 checked keeps its KikiType=1 rows, while any other room
                            ' type in that state loses them.
                            bytRoomArea = 0
                            If flexRoom.Item(intRow, 13) = "レンジ(排気)" Then
                                If bytKikiType_0 = 1 Then
                                    bytRoomArea = 1
                                End If
                            End If

                            If bytRoomArea = 1 Then

                            Else
                                'レンジFan用機器表オープン
                                lngRoomID = CLngSafty(flexRoom.Item(intRow, flexRoomTextMatrixIndex.RoomID))

                                'レコード取得
                                gcmd.CommandText = "SELECT * FROM tblHinban WHERE RoomID=" & lngRoomID & " AND KikiType=1"
                                gdbRD = gcmd.ExecuteReader
                                intFlg = gdbRD.Read

                                'リードクローズ
                                gdbRD.Close()

                                If intFlg = True Then
                                    gcmd.CommandText = "DELETE FROM tblHinban WHERE RoomID=" & lngRoomID & " AND KikiType=1"
                                    gcmd.ExecuteNonQuery()
                                    gcmd.CommandText = "DELETE FROM tblBuzai WHERE RoomID=" & lngRoomID & " AND KikiType=1"
                                    gcmd.ExecuteNonQuery()
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Next intRow

        '部屋内訳更新
        strSql = "tblRoomCalc"

        ' tblRoomCalc is emptied completely and rebuilt from the breakdown rows.
        gcmd.CommandText = "DELETE FROM " & strSql
        gcmd.ExecuteNonQuery()

        lngDanmenFan = 0

        ' Relies on grid order: each Syousai 0 row sets lngDanmenFan to its RoomID, and following
        ' Syousai 1 rows take that ID when their column 23 is 0. For example, two ID-less
        ' breakdown rows after main room 12 are both stored with RoomID 12. Rows with other
        ' Syousai values are skipped.
        For intRow = 1 To flexRoom.Rows.Count - 1
            bytSyousai = CIntSafty(flexRoom.Item(intRow, flexRoomTextMatrixIndex.Syousai))
            If CIntSafty(flexRoom.Item(intRow, flexRoomTextMatrixIndex.Syousai)) = 0 Then
                lngDanmenFan = CLngSafty(flexRoom.Item(intRow, flexRoomTextMatrixIndex.RoomID))
            Else
                If bytSyousai = 1 Then

                    ' For breakdown rows, ApplyKbn is 1 for the excluded label and 0 otherwise,
                    ' unlike the codes used for main rows.
                    If Trim(flexRoom.GetData(intRow, 4)) = "対象外" Then
                        bytApply = 1
                    Else
                        bytApply = 0
                    End If

                    If CLngSafty(flexRoom.Item(intRow, flexRoomTextMatrixIndex.RoomID)) = 0 Then
                        flexRoom.Item(intRow, 23) = lngDanmenFan
                    End If

                    gcmd.CommandText = "INSERT INTO " & strSql & " (SeqNumber) VALUES (" & intRow & ")"
                    gcmd.ExecuteNonQuery()

                    strRoomName = flexRoom.GetData(intRow, 6)

                    gcmd.Parameters.Clear()
                    ' Uses the same placeholder-then-update pattern as tblRoom; RoomName is the
                    ' only bound parameter.
                    gcmd.CommandText = "UPDATE " & strSql & " SET " & _
                                    "FloorID=" & CIntSafty(flexRoom.GetData(intRow, 2)) & "," & _
                                    "RoomName=?," & _
                                    "RoomArea=" & CDecSafty(flexRoom.GetData(intRow, 9)) & "," & _
                                    "RoomHeight=" & CDecSafty(flexRoom.GetData(intRow, 10)) & "," & _
                                    "RoomCapacity=" & CDecSafty(flexRoom.GetData(intRow, 16)) & "," & _
                                    "ApplyKbn=" & bytApply & "," & _
                                    "RoomID=" & CIntSafty(flexRoom.GetData(intRow, 23)) & "," & _
                                    "RoomIDSub=" & CIntSafty(flexRoom.GetData(intRow, 24)) & _
                                    " WHERE SeqNumber=" & intRow
                    gcmd.Parameters.AddWithValue("@RoomName", strRoomName & "")
                    intRet = gcmd.ExecuteNonQuery()
                    gcmd.Parameters.Clear()

                End If
            End If
        Next

        Dim intMathRow As Short

        intMathRow = 0

        ' Writes tblMathMethod entries from index 0 to GetUpperBound(0)-1 back to rows matched on
        ' ID; with an upper bound of 5, indexes 0-4 are written.
        For intMathRow = 0 To tblMathMethod.GetUpperBound(0) - 1

            gcmd.CommandText = "Update tblMath_Method Set Method=" & tblMathMethod(intMathRow).Method & _
                                " , PositionS=" & tblMathMethod(intMathRow).PositionS & _
                                " WHERE ID=" & tblMathMethod(intMathRow).ID

            gcmd.ExecuteNonQuery()
        Next intMathRow

        ' Having no WHERE clause, this marks the division phase as 1 on every tblPhase row once
        ' rooms are stored.
        gcmd.CommandText = "Update tblPhase SET mcintPhaseDivide = 1"
        gcmd.ExecuteNonQuery()


        '年換気回数

        Select Case cboVenti.Text

            ' The combo text maps to VentilationCountCode 0, 1 or 2; any other text falls back to
            ' 1, the same code as "0.5".
            Case "0.3"
                intVenti = 0
            Case "0.5"
                intVenti = 1
            Case "0.7"
                intVenti = 2
            Case Else
                intVenti = 1

        End Select

        gcmd.CommandText = "Update tblBukken SET VentilationCountCode = " & intVenti
        gcmd.ExecuteNonQuery()

        ' A VB Boolean converts to -1 for True, so multiplying by -1 gives 1 when the second
        ' option button is checked and 0 otherwise.
        intVentChk = (optVentChkArray(1).Checked * -1 * 1)


        gcmd.CommandText = "Update tblBukken SET VentChk = " & intVentChk
        gcmd.ExecuteNonQuery()


        '部屋パターン削除
        strSql = "tblPatName"

        ' tblPatName ends up holding at most the one pattern written here: it is emptied, and a
        ' row is added only when the pattern label is not blank.
        gcmd.CommandText = "DELETE FROM " & strSql
        gcmd.ExecuteNonQuery()

        If Trim(lblRoomPatName.Text) <> "" Then
            'データ追加
            gcmd.CommandText = "INSERT INTO " & strSql & " (PatNo) VALUES (" & CLngSafty(lblRoomPat.Tag) & ")"
            gcmd.ExecuteNonQuery()

            gcmd.Parameters.Clear()
            ' The pattern name is bound as a parameter, while PatNo in both statements comes from
            ' lblRoomPat.Tag.
            gcmd.CommandText = "UPDATE " & strSql & " SET " & _
                                "PatName=? WHERE PatNo=" & CLngSafty(lblRoomPat.Tag)
            gcmd.Parameters.AddWithValue("@PatName", Trim(lblRoomPatName.Text))
            intRet = gcmd.ExecuteNonQuery()
            gcmd.Parameters.Clear()
        End If

        '年換気回数
        L_W.Vent = cboVenti.Text
        ' L_W keeps the combo text itself, not the numeric code stored in tblBukken, along with
        ' the 0/1 check value.
        L_W.VentChk = intVentChk

        ' The handler is switched off before returning, so checkError is reached only through an
        ' error jump.
        On Error GoTo 0

        Return True

checkError:
        ' Shows the message for the error number. Because UpdateRoomData was set to False at the
        ' start, Exit Function returns False.
        Call MsgBox(ErrorToString(Err.Number), MsgBoxStyle.Exclamation, My.Application.Info.Title)
        Exit Function

    End Function
#End Region

End Class
