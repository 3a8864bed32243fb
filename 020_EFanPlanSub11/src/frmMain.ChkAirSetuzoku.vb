' Turns the supply/exhaust rooms of flexSystem2 into duct route rows in flexDuctConnect. MstHinS15
' is first copied into flexS15, which maps an equipment flag number to an output position and a
' table position. Rooms are then taken one at a time in grid order: each is classified as SA, SAN
' or PAL, given running numbers, and traced over flexPoint by repeated GetAite calls from each SA
' point. The counters and the pair number intCount live for the whole call, so a room's numbers
' depend on the rooms before it. Only after every room has added its rows does a second pass total
' pressure loss and length with GetDuctP and GetDuctLenJitu, look up parts in flexBuzai and write
' the undo workbook. Rows are appended after whatever flexDuctConnect already holds, since only
' flexS15 is reset here.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid
Imports System.IO

Imports System.Data.SqlClient
Partial Friend Class frmMain
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Builds one flexDuctConnect row per duct route of each supply/exhaust room. It then adds the
    ''' pressure loss, length and part data to every row and saves the table as the undo file.
    ''' </summary>
    Public Function chkAirSetuzoku() As Boolean
        '=========================================================================
        '機能：給排気機器のダクト接続情報を作成する
        '
        '戻り値：True
        '
        '=========================================================================
        chkAirSetuzoku = False
        ' The room list is complete before any room is traced, so rows for all rooms come out in
        ' flexSystem2 order. cntSyori and strSyoriAry hold the split form of this list.
        Dim strSyori As String = "" '処理対象の室
        Dim cntSyori As Short = 0
        Dim strSyoriAry() As String = {}
        Dim cntSplit As Short = 0
        Dim syomeiBK As String = ""

        ' strH1 to strH7 pair with strRM1 to strRM7, one pair per SA level. Each GetAite step
        ' appends exactly one entry to both, so entry i of strHn and entry i of strRMn always
        ' describe the same point. An empty strRMn means level n had no SA point in this room.
        Dim strH1 As String = ""
        Dim strH2 As String = ""
        Dim strH3 As String = ""
        Dim strH4 As String = ""
        Dim strH5 As String = ""
        Dim strH6 As String = ""
        Dim strH7 As String = ""
        Dim strRM1 As String = ""
        Dim strRM2 As String = ""
        Dim strRM3 As String = ""
        Dim strRM4 As String = ""
        Dim strRM5 As String = ""
        Dim strRM6 As String = ""
        Dim strRM7 As String = ""
        ' strCH1/strCRM1 and strCH2/strCRM2 keep full copies of the first two routes that reach a
        ' C. The copies are taken before the per-level strings are shortened and later reused for
        ' the branch traces, so the original routes survive.
        Dim strCH1 As String = ""
        Dim strCH2 As String = ""
        Dim strCRM1 As String = ""
        Dim strCRM2 As String = ""

        Dim cntSplit2 As Short = 0
        Dim strBuf() As String = {}
        Dim cntSplit3 As Short = 0
        Dim strBuf2() As String = {}
        Dim idx As Short = 0
        ' Aite and WKaisou are the point and level handed to GetAite. AR, AD and kndName receive
        ' the next point, its level and its kind. After each step the trace moves on by copying AR
        ' and AD back into Aite and WKaisou.
        Dim Aite As Short
        Dim WKaisou As Short
        Dim strChkSS_Air_Setuzoku As String = "R"
        Dim AR As Short
        Dim AD As Short
        Dim kndName As String = ""
        ' w_lngSpRow first walks flexSystem2 to collect rooms. It is then reused per room as that
        ' room's own row, and every row the room writes reads column 7 from it.
        Dim w_lngSpRow As Short = 0
        ' Set per room from the collected list and compared with column 0 of flexPoint to pick out
        ' this room's points.
        Dim MKaisou As Short = 0
        Dim cntGrid15 As Short = 0
        Dim p As Short = 0
        ' Row found in flexBuzai for a route's part code, or -1 when FindRow finds no match.
        Dim rowBuzai As Short = 0
        ' Equipment flag number of the current room. A flexS15 row applies when this equals its UP
        ' code in column 0 or its DOWN code in column 1.
        Dim sp15_RoomCode As Integer = 0
        Dim DBMSG As String = ""
        Dim SScnt As Short
        Dim SSBuf() As String = {}
        Dim SScntSplit As Short
        Dim strSyomeiBuf() As String = {}

        ' While this is still 0, none of the row-writing blocks below match. Such a room therefore
        ' adds nothing to flexDuctConnect, although its points are still traced.
        Dim intRoomTypeMax As Short = 0     '1:SA 2:SAN 3:PAL
        ' intSa15Gp1 counts SA rooms, intSa15Gp2 counts SAN rooms, with positions 3 and 6 both
        ' adding to it, and intSa15Gp3 counts PAL rooms. Each written row takes the counter of its
        ' room type as column 1, unless output position 2 replaces it.
        Dim intSa15Gp1 As Short = 0
        Dim intSa15Gp2 As Short = 0
        Dim intSa15Gp3 As Short = 0
        ' Text from column 1 of the room's flexSystem2 row, passed to GetKikiFlg_N.
        Dim strKankiArg As String = ""
        ' Index of the row just appended to flexDuctConnect. The final pass reuses it as its loop
        ' variable.
        Dim rowDuct As Short = 0
        ' Taken from column 2 of the matching flexS15 row. A value of 1 fills column 5 from the Sp
        ' counters and 2 from the General counters. Value 2 also puts intCount into column 1 and
        ' numbers branch rows by level rather than by hit order.
        Dim cntError As Short = 0           'Output位置
        ' Table position from column 3 (UP match) or column 4 (DOWN match) of flexS15. Values 1 to
        ' 6 choose the tens digit of every route number and which Sp or General counter fills
        ' column 5.
        Dim intRoomU_STeiin As Short = 0    '室タイプフラグテーブル座標

        ' Sp counters per table position, used when the output position is 1. Only Sp2, Sp3, Sp4
        ' and Sp6 are ever incremented, so rows at positions 1 and 5 get 0 in column 5. Example:
        ' the third room at position 4 with output position 1 brings intSa15Sp4 to 3, and each of
        ' its rows gets 3 in column 5.
        Dim intSa15Sp1 As Short = 0
        Dim intSa15Sp2 As Short = 0
        Dim intSa15Sp3 As Short = 0
        Dim intSa15Sp4 As Short = 0
        Dim intSa15Sp5 As Short = 0
        Dim intSa15Sp6 As Short = 0
        ' General counters per table position, following the same scheme for output positions
        ' other than 1. General1 and General5 are never incremented either and stay 0.
        Dim intSa15General1 As Short = 0
        Dim intSa15General2 As Short = 0
        Dim intSa15General3 As Short = 0
        Dim intSa15General4 As Short = 0
        Dim intSa15General5 As Short = 0
        Dim intSa15General6 As Short = 0
        ' Pair number shared by all rooms and never reset. Each room's step through columns 5 and
        ' 6 of flexS15 either raises it or jumps it to a partner's number.
        Dim intCount As Short = 0

        ' Keeps only the header row so that reloading the master table does not add rows to a
        ' previous run.
        flexS15.Rows.Count = 1
        ' Row index into flexS15, reused by both lookups for each room.
        Dim row15 As Short = 0
        Dim rowSyu As Short = 0

        ' Rows come in UP-code order. When a room code matches several rows, the lookups below use
        ' the first of them in this order.
        gcmdMst.CommandText = "select * from MstHinS15 Order by UP_KikiFlg_N"
        ' gdbRDMst is the shared master reader and stays open only for the loop that follows.
        gdbRDMst = gcmdMst.ExecuteReader
        While (gdbRDMst.Read())       'レコードがなくなるまで繰り返す
            ' flexS15 columns: 0 UP code, 1 DOWN code, 2 output position, 3 UP table position, 4
            ' DOWN table position, 5 and 6 pair counters.
            flexS15.Rows.Count += 1
            row15 = flexS15.Rows.Count - 1
            ' Each value passes through CLngSafty, so the grid holds numbers. The tests against
            ' sp15_RoomCode and the comparisons between columns 5 and 6 below depend on this.
            flexS15(row15, 0) = CLngSafty(gdbRDMst("UP_KikiFlg_N").ToString)
            flexS15(row15, 1) = CLngSafty(gdbRDMst("DOWN_KikiFlg_N").ToString)
            flexS15(row15, 2) = CLngSafty(gdbRDMst("FLG_Output_Sheet").ToString)
            flexS15(row15, 3) = CLngSafty(gdbRDMst("UP_TablePosition").ToString)
            flexS15(row15, 4) = CLngSafty(gdbRDMst("DOWN_TablePosition").ToString)
            flexS15(row15, 5) = 0       '同一部屋当該「SA」カウンタ
            flexS15(row15, 6) = 0       '同一間仕切り「SA」カウンタ
        End While

        ' The reader is closed before the grids are traced, because gcmdMst is used again
        ' elsewhere.
        gdbRDMst.Close()

        ' Row 0 is the header, so the scan starts at 1.
        For w_lngSpRow = 1 To flexSystem2.Rows.Count - 1

            ' Only rooms whose supply/exhaust bit is set are collected. Their codes are joined as
            ' a comma list in grid order, and that order decides the running numbers.
            If IsAir(flexSystem2(w_lngSpRow, 29)) = 1 Then  '給排気(Bit00)の真のときのみ
                ' The first code is added without a leading comma, so the list never begins with
                ' an empty entry.
                If strSyori <> "" Then
                    strSyori = strSyori & "," & flexSystem2(w_lngSpRow, 8)
                Else
                    strSyori = strSyori & flexSystem2(w_lngSpRow, 8)
                End If
            End If
        Next

        ' With no supply/exhaust rooms, nothing is traced or totalled and no undo file is written,
        ' but the function still returns True.
        If Trim(strSyori) = "" Then
        Else
            ' cntSyori is the number of entries SplitStringByDelimiter put into strSyoriAry. The
            ' loop reads indexes 0 to cntSyori - 1.
            cntSyori = SplitStringByDelimiter(strSyori, strSyoriAry, ",")
            Dim ccsa As Short = 0
            ' Everything up to the matching Next runs once per room and appends that room's rows.
            ' The counters and intRoomTypeMax carry over from one room to the next.
            For cntSplit = 0 To (cntSyori - 1)

                ' MKaisou holds the room-name code taken from column 8 of flexSystem2, not a
                ' level.
                MKaisou = CIntSafty(strSyoriAry(cntSplit))  '室名コード

                ' The room row is found again by its code in column 8. w_lngSpRow is reused here,
                ' and the rows written below take their name from column 7 of this row.
                w_lngSpRow = flexSystem2.FindRow(CStr(MKaisou), 1, 8, False, True, False)

                ' The code in column 1 is converted to the equipment flag number that is matched
                ' against the UP and DOWN columns of flexS15.
                strKankiArg = flexSystem2(w_lngSpRow, 1)
                ' GetKikiFlg_N turns that code into the number compared with flexS15. The row used
                ' for it always exists, because the room code came from column 8 of this same
                ' grid. When codes repeat, FindRow returns the first row with that code.
                sp15_RoomCode = GetKikiFlg_N(strKankiArg)

                ' Only the first flexS15 row that matches on either side is used, through Exit
                ' For. It gives the output position, the table position, the room type and the
                ' counter updates. When no row matches, cntError and intRoomU_STeiin keep the
                ' values left by the previous room.
                For row15 = 1 To flexS15.Rows.Count - 1
                    If flexS15(row15, 0) = sp15_RoomCode Or flexS15(row15, 1) = sp15_RoomCode Then
                        cntError = flexS15(row15, 2)                                'Output位置

                        ' When one row matches on both sides, the DOWN test below runs second, so
                        ' the DOWN table position wins.
                        If flexS15(row15, 0) = sp15_RoomCode Then
                            intRoomU_STeiin = flexS15(row15, 3)                     'UP室タイプフラグテーブル座標
                        End If
                        If flexS15(row15, 1) = sp15_RoomCode Then
                            intRoomU_STeiin = flexS15(row15, 4)                     'DOWN室タイプフラグテーブル座標
                        End If
                        ' Only positions 4, 3, 2 and 6 set a room type and add to the counters.
                        ' For any other position, intRoomTypeMax and every counter keep the values
                        ' they had from earlier rooms, because none of them is reset per room.
                        Select Case intRoomU_STeiin
                            Case 4
                                intRoomTypeMax = 1      'SA位置
                                ' The group and Sp/General counters total all rooms processed so
                                ' far. Column 1 and column 5 therefore get this room's running
                                ' number within its type, for example 3 for the third SA room.
                                intSa15Gp1 = intSa15Gp1 + 1
                                ' Only output position 1 goes to the Sp counter. Every other
                                ' value, not just 2, goes to the General counter.
                                If cntError = 1 Then
                                    intSa15Sp4 = intSa15Sp4 + 1
                                Else
                                    intSa15General4 = intSa15General4 + 1
                                End If
                            Case 3
                                intRoomTypeMax = 2      'SAN位置
                                intSa15Gp2 = intSa15Gp2 + 1
                                If cntError = 1 Then
                                    intSa15Sp3 = intSa15Sp3 + 1
                                Else
                                    intSa15General3 = intSa15General3 + 1
                                End If
                            Case 2
                                intRoomTypeMax = 3      'PAL位置
                                intSa15Gp3 = intSa15Gp3 + 1
                                If cntError = 1 Then
                                    intSa15Sp2 = intSa15Sp2 + 1
                                Else
                                    intSa15General2 = intSa15General2 + 1
                                End If
                            ' Position 6 makes a SAN room like position 3 and shares intSa15Gp2
                            ' with it. It keeps its own Sp6 and General6 counters.
                            Case 6
                                intRoomTypeMax = 2      'SAN位置
                                intSa15Gp2 = intSa15Gp2 + 1
                                If cntError = 1 Then
                                    intSa15Sp6 = intSa15Sp6 + 1
                                Else
                                    intSa15General6 = intSa15General6 + 1
                                End If
                        End Select
                        Exit For
                    End If
                Next

                ' A second pass over the same first matching row. It updates the pair columns 5
                ' and 6 and leaves the pair number in intCount for the rows written below.
                For row15 = 1 To flexS15.Rows.Count - 1
                    If flexS15(row15, 0) = sp15_RoomCode Or flexS15(row15, 1) = sp15_RoomCode Then
                        If flexS15(row15, 0) = sp15_RoomCode Then
                            ' Columns 5 and 6 pair up an UP room with its DOWN room through the
                            ' shared intCount. For example, the first UP room finds 0 = 0 and
                            ' takes intCount 1. Its DOWN partner then finds col5 1 > col6 0 and
                            ' copies 1, so both sides get number 1. The next UP room finds 1 = 1
                            ' and moves on to 2.
                            If flexS15(row15, 5) = flexS15(row15, 6) Then
                                intCount = intCount + 1
                            ElseIf (flexS15(row15, 5) > flexS15(row15, 6)) Then
                                ' When the UP side is already ahead, another UP room still takes a
                                ' new number. For example, two UP rooms in a row get 1 and 2, and
                                ' a DOWN room after them copies 2.
                                intCount = intCount + 1
                            ElseIf (flexS15(row15, 5) < flexS15(row15, 6)) Then
                                ' When the UP side is behind, the UP room takes the number its
                                ' DOWN partner already has. For example, col5 2 and col6 3 give
                                ' intCount 3.
                                intCount = flexS15(row15, 6)
                            End If
                            flexS15(row15, 5) = intCount    '同一部屋当該「SA」カウンタ
                        End If
                        ' For a DOWN match, the counter only advances when both sides are equal. A
                        ' DOWN room whose UP side was already numbered reuses that number, so the
                        ' pair keeps matching numbers.
                        If flexS15(row15, 1) = sp15_RoomCode Then
                            If flexS15(row15, 5) = flexS15(row15, 6) Then
                                intCount = intCount + 1
                            ElseIf (flexS15(row15, 5) > flexS15(row15, 6)) Then
                                intCount = flexS15(row15, 5)
                            ElseIf (flexS15(row15, 5) < flexS15(row15, 6)) Then
                                ' When the DOWN side is ahead, a further DOWN room takes a new
                                ' number, mirroring the UP case.
                                intCount = intCount + 1
                            End If
                            flexS15(row15, 6) = intCount   '同一間仕切り「SA」カウンタ
                        End If
                        Exit For
                    End If
                Next

                ' All route strings are cleared per room, so a level with no SA point in this room
                ' does not inherit the previous room's route.
                strH1 = ""
                strH2 = ""
                strH3 = ""
                strH4 = ""
                strH5 = ""
                strH6 = ""
                strH7 = ""
                strRM1 = ""
                strRM2 = ""
                strRM3 = ""
                strRM4 = ""
                strRM5 = ""
                strRM6 = ""
                strRM7 = ""
                strCH1 = ""
                strCH2 = ""
                strCRM1 = ""
                strCRM2 = ""

                ' The loop below runs from the first matching row to the end of the grid and tests
                ' the room code on every row, so this room's points need not be next to each
                ' other.
                cntGrid15 = flexPoint.FindRow(CStr(MKaisou), 1, 0, False, True, False)        'flexPoint:ポイントデータグリッド
                ' FindRow searches column 0 from row 1 for an exact match without wrapping. When
                ' it finds none, the start is set past the last row, so the loop does not run and
                ' the room gets no traced routes.
                If cntGrid15 = -1 Then cntGrid15 = flexPoint.Rows.Count

                For p = cntGrid15 To flexPoint.Rows.Count - 1
                    If flexPoint(p, 0) = MKaisou Then

                        ' One SA point per level 1 to 7 is traced. Each route becomes two parallel
                        ' lists: strHn holds point codes and strRMn holds kinds, starting with the
                        ' SA point marked "v".
                        If flexPoint(p, 5) = "SA" And flexPoint(p, 1) = 1 Then
                            ' The trace starts from column 0 of the SA point's row, which is the
                            ' room code matched above. The first entry of strH1 is therefore that
                            ' code, paired with kind "v".
                            Aite = flexPoint(p, 0)
                            WKaisou = flexPoint(p, 1)
                            strH1 = CStr(Aite)
                            strRM1 = "v"
                            Do
                                ' GetAite receives the current point and level and fills AR, AD
                                ' and kndName with the next connected point, its level and its
                                ' kind. The last argument is 1 in every trace in this function.
                                Call GetAite(Aite, WKaisou, AR, AD, kndName, 1)
                                ' 9999 from GetAite means there is no further connected point. The
                                ' route stays as traced so far, and a route with only its start
                                ' point keeps strRMn = "v".
                                If AR = 9999 Then
                                    Exit Do
                                End If
                                strH1 = strH1 & "," & AR
                                ' R kinds get AD appended, so an R reached on level 2 is stored as
                                ' "R2", and the pressure-loss pass reads that digit back as the
                                ' level. kndName must not be empty here, since Substring(0, 1)
                                ' throws on an empty string.
                                If kndName.Substring(0, 1) = "R" Then
                                    strRM1 = strRM1 & "," & kndName & AD
                                Else
                                    strRM1 = strRM1 & "," & kndName
                                End If
                                ' These kinds end a route. Their point is later written to column
                                ' 9 as the route end.
                                If kndName = "H" Or kndName = "A" Or kndName = "G" Or kndName = "X" Or kndName = "Y" Or kndName = "h" Then
                                    Exit Do
                                End If
                                ' B and T points are passed through, and the next step asks for
                                ' level 2 whatever level GetAite reported.
                                If kndName = "B" Or kndName = "T" Then AD = 2
                                ' For SA and SAN rooms a C point ends the trace, leaving "C" as
                                ' the last kind so that the C search below finds it. PAL rooms
                                ' continue through it on level 2. Example: steps R (level 1) then
                                ' C give "v,R1,C" for an SA room, while a PAL room carries on past
                                ' the C.
                                If kndName = "C" Then
                                    If intRoomTypeMax = 3 Then
                                        AD = 2
                                    Else
                                        Exit Do
                                    End If
                                End If
                                ' The next step starts from the point just reached, on the level
                                ' chosen above.
                                Aite = AR
                                WKaisou = AD
                            Loop
                        End If

                        ' Level 2 SA point: the same trace as for level 1, filling strH2 and
                        ' strRM2.
                        If flexPoint(p, 5) = "SA" And flexPoint(p, 1) = 2 Then
                            Aite = flexPoint(p, 0)
                            WKaisou = flexPoint(p, 1)
                            strH2 = CStr(Aite)
                            strRM2 = "v"
                            Do
                                Call GetAite(Aite, WKaisou, AR, AD, kndName, 1)
                                If AR = 9999 Then
                                    Exit Do
                                End If
                                strH2 = strH2 & "," & AR
                                If kndName.Substring(0, 1) = "R" Then
                                    strRM2 = strRM2 & "," & kndName & AD
                                Else
                                    strRM2 = strRM2 & "," & kndName
                                End If
                                If kndName = "H" Or kndName = "A" Or kndName = "G" Or kndName = "X" Or kndName = "Y" Or kndName = "h" Then
                                    Exit Do
                                End If
                                If kndName = "B" Or kndName = "T" Then AD = 2
                                If kndName = "C" Then
                                    If intRoomTypeMax = 3 Then
                                        AD = 2
                                    Else
                                        Exit Do
                                    End If
                                End If
                                Aite = AR
                                WKaisou = AD
                            Loop
                        End If

                        ' Level 3 SA point: the same trace, filling strH3 and strRM3.
                        If flexPoint(p, 5) = "SA" And flexPoint(p, 1) = 3 Then
                            Aite = flexPoint(p, 0)
                            WKaisou = flexPoint(p, 1)
                            strH3 = CStr(Aite)
                            strRM3 = "v"
                            Do
                                Call GetAite(Aite, WKaisou, AR, AD, kndName, 1)
                                If AR = 9999 Then
                                    Exit Do
                                End If
                                strH3 = strH3 & "," & AR
                                If kndName.Substring(0, 1) = "R" Then
                                    strRM3 = strRM3 & "," & kndName & AD
                                Else
                                    strRM3 = strRM3 & "," & kndName
                                End If
                                If kndName = "H" Or kndName = "A" Or kndName = "G" Or kndName = "X" Or kndName = "Y" Or kndName = "h" Then
                                    Exit Do
                                End If
                                If kndName = "B" Or kndName = "T" Then AD = 2
                                If kndName = "C" Then
                                    If intRoomTypeMax = 3 Then
                                        AD = 2
                                    Else
                                        Exit Do
                                    End If
                                End If
                                Aite = AR
                                WKaisou = AD
                            Loop
                        End If

                        ' Level 4 SA point: the same trace, filling strH4 and strRM4.
                        If flexPoint(p, 5) = "SA" And flexPoint(p, 1) = 4 Then
                            Aite = flexPoint(p, 0)
                            WKaisou = flexPoint(p, 1)
                            strH4 = CStr(Aite)
                            strRM4 = "v"
                            Do
                                Call GetAite(Aite, WKaisou, AR, AD, kndName, 1)
                                If AR = 9999 Then
                                    Exit Do
                                End If
                                strH4 = strH4 & "," & AR
                                If kndName.Substring(0, 1) = "R" Then
                                    strRM4 = strRM4 & "," & kndName & AD
                                Else
                                    strRM4 = strRM4 & "," & kndName
                                End If
                                If kndName = "H" Or kndName = "A" Or kndName = "G" Or kndName = "X" Or kndName = "Y" Or kndName = "h" Then
                                    Exit Do
                                End If
                                If kndName = "B" Or kndName = "T" Then AD = 2
                                If kndName = "C" Then
                                    If intRoomTypeMax = 3 Then
                                        AD = 2
                                    Else
                                        Exit Do
                                    End If
                                End If
                                Aite = AR
                                WKaisou = AD
                            Loop
                        End If

                        ' Level 5 SA point: the same trace, filling strH5 and strRM5.
                        If flexPoint(p, 5) = "SA" And flexPoint(p, 1) = 5 Then
                            Aite = flexPoint(p, 0)
                            WKaisou = flexPoint(p, 1)
                            strH5 = CStr(Aite)
                            strRM5 = "v"
                            Do
                                Call GetAite(Aite, WKaisou, AR, AD, kndName, 1)
                                If AR = 9999 Then
                                    Exit Do
                                End If
                                strH5 = strH5 & "," & AR
                                If kndName.Substring(0, 1) = "R" Then
                                    strRM5 = strRM5 & "," & kndName & AD
                                Else
                                    strRM5 = strRM5 & "," & kndName
                                End If
                                If kndName = "H" Or kndName = "A" Or kndName = "G" Or kndName = "X" Or kndName = "Y" Or kndName = "h" Then
                                    Exit Do
                                End If
                                If kndName = "B" Or kndName = "T" Then AD = 2
                                If kndName = "C" Then
                                    If intRoomTypeMax = 3 Then
                                        AD = 2
                                    Else
                                        Exit Do
                                    End If
                                End If
                                Aite = AR
                                WKaisou = AD
                            Loop
                        End If

                        ' Level 6 SA point: the same trace, filling strH6 and strRM6.
                        If flexPoint(p, 5) = "SA" And flexPoint(p, 1) = 6 Then
                            Aite = flexPoint(p, 0)
                            WKaisou = flexPoint(p, 1)
                            strH6 = CStr(Aite)
                            strRM6 = "v"
                            Do
                                Call GetAite(Aite, WKaisou, AR, AD, kndName, 1)
                                If AR = 9999 Then
                                    Exit Do
                                End If
                                strH6 = strH6 & "," & AR
                                If kndName.Substring(0, 1) = "R" Then
                                    strRM6 = strRM6 & "," & kndName & AD
                                Else
                                    strRM6 = strRM6 & "," & kndName
                                End If
                                If kndName = "H" Or kndName = "A" Or kndName = "G" Or kndName = "X" Or kndName = "Y" Or kndName = "h" Then
                                    Exit Do
                                End If
                                If kndName = "B" Or kndName = "T" Then AD = 2
                                If kndName = "C" Then
                                    If intRoomTypeMax = 3 Then
                                        AD = 2
                                    Else
                                        Exit Do
                                    End If
                                End If
                                Aite = AR
                                WKaisou = AD
                            Loop
                        End If

                        ' Level 7 SA point: the same trace, filling strH7 and strRM7. Levels above
                        ' 7 are never started from an SA point.
                        If flexPoint(p, 5) = "SA" And flexPoint(p, 1) = 7 Then
                            Aite = flexPoint(p, 0)
                            WKaisou = flexPoint(p, 1)
                            strH7 = CStr(Aite)
                            strRM7 = "v"
                            Do
                                Call GetAite(Aite, WKaisou, AR, AD, kndName, 1)
                                If AR = 9999 Then
                                    Exit Do
                                End If
                                strH7 = strH7 & "," & AR
                                If kndName.Substring(0, 1) = "R" Then
                                    strRM7 = strRM7 & "," & kndName & AD
                                Else
                                    strRM7 = strRM7 & "," & kndName
                                End If
                                If kndName = "H" Or kndName = "A" Or kndName = "G" Or kndName = "X" Or kndName = "Y" Or kndName = "h" Then
                                    Exit Do
                                End If
                                If kndName = "B" Or kndName = "T" Then AD = 2
                                If kndName = "C" Then
                                    If intRoomTypeMax = 3 Then
                                        AD = 2
                                    Else
                                        Exit Do
                                    End If
                                End If
                                Aite = AR
                                WKaisou = AD
                            Loop
                        End If

                    End If
                Next

                'Cを含む経路を探す
                Dim flgC As Short = 0
                ' These are declared inside the room loop with initial values. VB runs the
                ' initializer on each pass, so flgC, cntC and AiteC start at 0 again for every
                ' room.
                Dim cntRM As Short = 0
                Dim strRMWork As String = ""
                Dim cntC As Short = 0
                Dim AiteC As Short = 0
                ' A route counts as a C route if any of its kinds is exactly "C". Routes still
                ' equal to "v" have no connected point and are skipped.
                For cntRM = 1 To 7
                    ' Copies the kind list of level cntRM into strRMWork, so one test serves all
                    ' seven routes.
                    Select Case cntRM
                        Case 1
                            strRMWork = strRM1
                        Case 2
                            strRMWork = strRM2
                        Case 3
                            strRMWork = strRM3
                        Case 4
                            strRMWork = strRM4
                        Case 5
                            strRMWork = strRM5
                        Case 6
                            strRMWork = strRM6
                        Case 7
                            strRMWork = strRM7
                    End Select
                    If strRMWork <> "v" Then
                        ' strBuf receives the kinds, and cntSplit2 is their count.
                        cntSplit2 = SplitStringByDelimiter(strRMWork, strBuf, ",")
                        flgC = 0
                        For idx = 0 To cntSplit2 - 1
                            ' The test is for the whole entry "C". R entries carry a level digit,
                            ' so they never match.
                            If strBuf(idx) = "C" Then
                                flgC = 1
                                Exit For
                            End If
                        Next
                        If flgC = 1 Then
                            ' Only SA and SAN rooms are split at the C. PAL rooms already traced
                            ' through the C in one piece.
                            If intRoomTypeMax = 1 Or intRoomTypeMax = 2 Then
                                ' Only the first two routes that contain a C are kept, in
                                ' strCH1/strCRM1 and strCH2/strCRM2. A third C route still
                                ' increments cntC but is stored nowhere.
                                cntC = cntC + 1
                                ' cntC, not the level, decides whether a route goes to strCH1 or
                                ' strCH2. The first C route in level order therefore always
                                ' becomes strCH1.
                                Select Case cntRM
                                    Case 1
                                        If cntC = 1 Then
                                            strCH1 = strH1
                                            strCRM1 = strRM1
                                        ElseIf cntC = 2 Then
                                            strCH2 = strH1
                                            strCRM2 = strRM1
                                        End If
                                        strRM1 = "C"
                                        cntSplit2 = SplitStringByDelimiter(strH1, strBuf2, ",")
                                        ' idx still points at the "C" entry found by the loop
                                        ' above. So strH1 becomes the point code at the C.
                                        ' Whichever of the seven routes held the C, the shortened
                                        ' result is written to strRM1/strH1, and the full route is
                                        ' kept in strCH/strCRM.
                                        strH1 = strBuf2(idx)
                                    Case 2
                                        If cntC = 1 Then
                                            strCH1 = strH2
                                            strCRM1 = strRM2
                                        ElseIf cntC = 2 Then
                                            strCH2 = strH2
                                            strCRM2 = strRM2
                                        End If
                                        strRM1 = "C"
                                        cntSplit2 = SplitStringByDelimiter(strH2, strBuf2, ",")
                                        strH1 = strBuf2(idx)
                                    Case 3
                                        If cntC = 1 Then
                                            strCH1 = strH3
                                            strCRM1 = strRM3
                                        ElseIf cntC = 2 Then
                                            strCH2 = strH3
                                            strCRM2 = strRM3
                                        End If
                                        strRM1 = "C"
                                        cntSplit2 = SplitStringByDelimiter(strH3, strBuf2, ",")
                                        strH1 = strBuf2(idx)
                                    Case 4
                                        If cntC = 1 Then
                                            strCH1 = strH4
                                            strCRM1 = strRM4
                                        ElseIf cntC = 2 Then
                                            strCH2 = strH4
                                            strCRM2 = strRM4
                                        End If
                                        strRM1 = "C"
                                        cntSplit2 = SplitStringByDelimiter(strH4, strBuf2, ",")
                                        strH1 = strBuf2(idx)
                                    Case 5
                                        If cntC = 1 Then
                                            strCH1 = strH5
                                            strCRM1 = strRM5
                                        ElseIf cntC = 2 Then
                                            strCH2 = strH5
                                            strCRM2 = strRM5
                                        End If
                                        strRM1 = "C"
                                        cntSplit2 = SplitStringByDelimiter(strH5, strBuf2, ",")
                                        strH1 = strBuf2(idx)
                                    Case 6
                                        If cntC = 1 Then
                                            strCH1 = strH6
                                            strCRM1 = strRM6
                                        ElseIf cntC = 2 Then
                                            strCH2 = strH6
                                            strCRM2 = strRM6
                                        End If
                                        strRM1 = "C"
                                        cntSplit2 = SplitStringByDelimiter(strH6, strBuf2, ",")
                                        strH1 = strBuf2(idx)
                                    Case 7
                                        If cntC = 1 Then
                                            strCH1 = strH7
                                            strCRM1 = strRM7
                                        ElseIf cntC = 2 Then
                                            strCH2 = strH7
                                            strCRM2 = strRM7
                                        End If
                                        strRM1 = "C"
                                        cntSplit2 = SplitStringByDelimiter(strH7, strBuf2, ",")
                                        strH1 = strBuf2(idx)
                                End Select
                            End If
                        End If
                    End If
                Next

                ' SA and SAN rooms get rows only from kept C routes. A room of these types whose
                ' routes never reach a C writes no rows here and none in the branch section.
                If intRoomTypeMax = 1 Or intRoomTypeMax = 2 Then
                    ' SA/SAN rooms give one row per kept C route, covering the part up to the C.
                    ' The branches after the C are added as separate rows further down.
                    If strCH1 <> "" Then
                        ' Rows.Count += 1 appends a blank row at the end, and rowDuct points at it
                        ' for the writes that follow.
                        flexDuctConnect.Rows.Count += 1
                        rowDuct = flexDuctConnect.Rows.Count - 1
                        ' Column 0 gets the output position, column 2 the room type and column 4
                        ' the table position. These are the same on every row a room writes.
                        flexDuctConnect(rowDuct, 0) = cntError
                        If intRoomTypeMax = 1 Then
                            ' Column 1 takes the group counter of the room's type, which is this
                            ' room's running number among the SA or SAN rooms seen so far.
                            flexDuctConnect(rowDuct, 1) = intSa15Gp1
                        ElseIf intRoomTypeMax = 2 Then
                            flexDuctConnect(rowDuct, 1) = intSa15Gp2
                        End If
                        ' intCount is the pair number from the counter step above. For output
                        ' position 2 it replaces the group counter.
                        If cntError = 2 Then flexDuctConnect(rowDuct, 1) = intCount
                        flexDuctConnect(rowDuct, 2) = intRoomTypeMax
                        ' Route number for the first C route. The tens digit comes from the table
                        ' position: 1 and 2 give 10, 3 gives 20, 4 and 5 give 30, 6 gives 40. The
                        ' defaults 30/20 by room type apply only when the position is none of
                        ' these.
                        If intRoomTypeMax = 1 Then
                            flexDuctConnect(rowDuct, 3) = 30
                        Else
                            flexDuctConnect(rowDuct, 3) = 20
                        End If
                        Select Case intRoomU_STeiin
                            Case 1
                                flexDuctConnect(rowDuct, 3) = 10
                            Case 2
                                flexDuctConnect(rowDuct, 3) = 10
                            Case 3
                                flexDuctConnect(rowDuct, 3) = 20
                            Case 4
                                flexDuctConnect(rowDuct, 3) = 30
                            Case 5
                                flexDuctConnect(rowDuct, 3) = 30
                            Case 6
                                flexDuctConnect(rowDuct, 3) = 40
                        End Select
                        flexDuctConnect(rowDuct, 4) = intRoomU_STeiin
                        ' Column 5 holds the room's running count for its position, from the Sp
                        ' counters for output position 1 and from the General counters for
                        ' position 2.
                        Select Case cntError
                            Case 1
                                Select Case intRoomU_STeiin
                                    Case 1 : flexDuctConnect(rowDuct, 5) = intSa15Sp1
                                    Case 2 : flexDuctConnect(rowDuct, 5) = intSa15Sp2
                                    Case 3 : flexDuctConnect(rowDuct, 5) = intSa15Sp3
                                    Case 4 : flexDuctConnect(rowDuct, 5) = intSa15Sp4
                                    Case 5 : flexDuctConnect(rowDuct, 5) = intSa15Sp5
                                    Case 6 : flexDuctConnect(rowDuct, 5) = intSa15Sp6
                                End Select
                            Case 2
                                Select Case intRoomU_STeiin
                                    Case 1 : flexDuctConnect(rowDuct, 5) = intSa15General1
                                    Case 2 : flexDuctConnect(rowDuct, 5) = intSa15General2
                                    Case 3 : flexDuctConnect(rowDuct, 5) = intSa15General3
                                    Case 4 : flexDuctConnect(rowDuct, 5) = intSa15General4
                                    Case 5 : flexDuctConnect(rowDuct, 5) = intSa15General5
                                    Case 6 : flexDuctConnect(rowDuct, 5) = intSa15General6
                                End Select
                        End Select
                        ' Column 6 holds the trimmed text from column 7 of this room's flexSystem2
                        ' row.
                        flexDuctConnect(rowDuct, 6) = Trim(flexSystem2(w_lngSpRow, 7))
                        ' The saved full route is split back into kinds (strBuf) and points
                        ' (strBuf2). Both lists are read by the same index.
                        cntSplit2 = SplitStringByDelimiter(strCRM1, strBuf, ",")
                        cntSplit3 = SplitStringByDelimiter(strCH1, strBuf2, ",")
                        For idx = 0 To cntSplit2 - 1
                            ' "v" marks the starting SA point, so column 7 gets the point where
                            ' the route begins.
                            If strBuf(idx) = "v" Then flexDuctConnect(rowDuct, 7) = strBuf2(idx)
                            ' Column 8 holds the C point where this route ends and later branches
                            ' start.
                            If strBuf(idx) = "C" Then flexDuctConnect(rowDuct, 8) = strBuf2(idx)
                            ' Because of the blank test, column 10 keeps the first R point of the
                            ' route, and later R entries leave it unchanged. The final pass reads
                            ' this value as the part code to look up in flexBuzai.
                            If strBuf(idx).Substring(0, 1) = "R" And Trim(flexDuctConnect(rowDuct, 10)) = "" Then flexDuctConnect(rowDuct, 10) = strBuf2(idx)
                        Next
                        ' Columns 16 and 17 keep the full kind list and point list. The
                        ' pressure-loss pass re-splits them, so the two lists must stay the same
                        ' length and in step.
                        flexDuctConnect(rowDuct, 16) = strCRM1
                        flexDuctConnect(rowDuct, 17) = strCH1
                    End If
                    ' The second kept C route writes its row the same way as the first. Only the
                    ' route number in column 3 differs.
                    If strCH2 <> "" Then
                        flexDuctConnect.Rows.Count += 1
                        rowDuct = flexDuctConnect.Rows.Count - 1
                        flexDuctConnect(rowDuct, 0) = cntError
                        If intRoomTypeMax = 1 Then
                            flexDuctConnect(rowDuct, 1) = intSa15Gp1
                        ElseIf intRoomTypeMax = 2 Then
                            flexDuctConnect(rowDuct, 1) = intSa15Gp2
                        End If
                        If cntError = 2 Then flexDuctConnect(rowDuct, 1) = intCount
                        flexDuctConnect(rowDuct, 2) = intRoomTypeMax
                        flexDuctConnect(rowDuct, 4) = intRoomU_STeiin
                        Select Case cntError
                            Case 1
                                Select Case intRoomU_STeiin
                                    Case 1 : flexDuctConnect(rowDuct, 5) = intSa15Sp1
                                    Case 2 : flexDuctConnect(rowDuct, 5) = intSa15Sp2
                                    Case 3 : flexDuctConnect(rowDuct, 5) = intSa15Sp3
                                    Case 4 : flexDuctConnect(rowDuct, 5) = intSa15Sp4
                                    Case 5 : flexDuctConnect(rowDuct, 5) = intSa15Sp5
                                    Case 6 : flexDuctConnect(rowDuct, 5) = intSa15Sp6
                                End Select
                            Case 2
                                Select Case intRoomU_STeiin
                                    Case 1 : flexDuctConnect(rowDuct, 5) = intSa15General1
                                    Case 2 : flexDuctConnect(rowDuct, 5) = intSa15General2
                                    Case 3 : flexDuctConnect(rowDuct, 5) = intSa15General3
                                    Case 4 : flexDuctConnect(rowDuct, 5) = intSa15General4
                                    Case 5 : flexDuctConnect(rowDuct, 5) = intSa15General5
                                    Case 6 : flexDuctConnect(rowDuct, 5) = intSa15General6
                                End Select
                        End Select
                        ' The second C route uses its own tens digits: position 1 gives 20 and
                        ' position 4 gives 40, while the first route gets 10 and 30 for these.
                        ' Without a match it keeps 40 for SA rooms, or stays unset for SAN rooms.
                        If intRoomTypeMax = 1 Then
                            flexDuctConnect(rowDuct, 3) = 40
                        End If
                        Select Case intRoomU_STeiin
                            Case 1
                                flexDuctConnect(rowDuct, 3) = 20
                            Case 2
                                flexDuctConnect(rowDuct, 3) = 10
                            Case 3
                                flexDuctConnect(rowDuct, 3) = 20
                            Case 4
                                flexDuctConnect(rowDuct, 3) = 40
                            Case 5
                                flexDuctConnect(rowDuct, 3) = 30
                            Case 6
                                flexDuctConnect(rowDuct, 3) = 40
                        End Select
                        flexDuctConnect(rowDuct, 6) = Trim(flexSystem2(w_lngSpRow, 7))
                        ' Start point, C point and first R point are taken from the second saved
                        ' route, strCRM2 with strCH2.
                        cntSplit2 = SplitStringByDelimiter(strCRM2, strBuf, ",")
                        cntSplit3 = SplitStringByDelimiter(strCH2, strBuf2, ",")
                        For idx = 0 To cntSplit2 - 1
                            If strBuf(idx) = "v" Then flexDuctConnect(rowDuct, 7) = strBuf2(idx)
                            If strBuf(idx) = "C" Then flexDuctConnect(rowDuct, 8) = strBuf2(idx)
                            If strBuf(idx).Substring(0, 1) = "R" And Trim(flexDuctConnect(rowDuct, 10)) = "" Then flexDuctConnect(rowDuct, 10) = strBuf2(idx)
                        Next
                        flexDuctConnect(rowDuct, 16) = strCRM2
                        flexDuctConnect(rowDuct, 17) = strCH2
                    End If
                End If

                ' PAL rows come from the full per-level routes. intRoomTypeMax is 3 only after a
                ' match at table position 2.
                If intRoomTypeMax = 3 Then
                    ' strRMn is "" unless an SA point exists on level n, so PAL rooms get one row
                    ' per level that has an SA point. The C-shortening above never runs for type
                    ' 3, so these strings hold full routes.
                    If strRM1 <> "" Then
                        flexDuctConnect.Rows.Count += 1
                        rowDuct = flexDuctConnect.Rows.Count - 1
                        flexDuctConnect(rowDuct, 0) = cntError
                        ' PAL rows take intSa15Gp3, the running count of PAL rooms, in column 1.
                        ' Output position 2 then replaces it with intCount.
                        flexDuctConnect(rowDuct, 1) = intSa15Gp3
                        If cntError = 2 Then flexDuctConnect(rowDuct, 1) = intCount
                        flexDuctConnect(rowDuct, 2) = intRoomTypeMax
                        ' For PAL rooms the units digit is the SA level (1 to 7) and the tens
                        ' digit comes from the position. For example, level 2 at position 3 gives
                        ' 22, and the default 12 applies when no position matches.
                        flexDuctConnect(rowDuct, 3) = 11
                        Select Case intRoomU_STeiin
                            Case 1
                                flexDuctConnect(rowDuct, 3) = 11
                            Case 2
                                flexDuctConnect(rowDuct, 3) = 11
                            Case 3
                                flexDuctConnect(rowDuct, 3) = 21
                            Case 4
                                flexDuctConnect(rowDuct, 3) = 31
                            Case 5
                                flexDuctConnect(rowDuct, 3) = 31
                            Case 6
                                flexDuctConnect(rowDuct, 3) = 41
                        End Select
                        flexDuctConnect(rowDuct, 4) = intRoomU_STeiin
                        Select Case cntError
                            Case 1
                                Select Case intRoomU_STeiin
                                    Case 1 : flexDuctConnect(rowDuct, 5) = intSa15Sp1
                                    Case 2 : flexDuctConnect(rowDuct, 5) = intSa15Sp2
                                    Case 3 : flexDuctConnect(rowDuct, 5) = intSa15Sp3
                                    Case 4 : flexDuctConnect(rowDuct, 5) = intSa15Sp4
                                    Case 5 : flexDuctConnect(rowDuct, 5) = intSa15Sp5
                                    Case 6 : flexDuctConnect(rowDuct, 5) = intSa15Sp6
                                End Select
                            Case 2
                                Select Case intRoomU_STeiin
                                    Case 1 : flexDuctConnect(rowDuct, 5) = intSa15General1
                                    Case 2 : flexDuctConnect(rowDuct, 5) = intSa15General2
                                    Case 3 : flexDuctConnect(rowDuct, 5) = intSa15General3
                                    Case 4 : flexDuctConnect(rowDuct, 5) = intSa15General4
                                    Case 5 : flexDuctConnect(rowDuct, 5) = intSa15General5
                                    Case 6 : flexDuctConnect(rowDuct, 5) = intSa15General6
                                End Select
                        End Select
                        flexDuctConnect(rowDuct, 6) = Trim(flexSystem2(w_lngSpRow, 7))
                        ' The route kept in strRM1/strH1 is walked for its start point, terminal
                        ' point and first R point. PAL rows leave column 8 blank, because their
                        ' routes are not cut at a C.
                        cntSplit2 = SplitStringByDelimiter(strRM1, strBuf, ",")
                        cntSplit3 = SplitStringByDelimiter(strH1, strBuf2, ",")
                        For idx = 0 To cntSplit2 - 1
                            If strBuf(idx) = "v" Then flexDuctConnect(rowDuct, 7) = strBuf2(idx)
                            ' For PAL rooms, column 9 holds the point of the terminal kind that
                            ' ended the route.
                            If strBuf(idx) = "H" Or strBuf(idx) = "A" Or strBuf(idx) = "G" Or strBuf(idx) = "X" Or strBuf(idx) = "Y" Or strBuf(idx) = "h" Then flexDuctConnect(rowDuct, 9) = strBuf2(idx)
                            If strBuf(idx).Substring(0, 1) = "R" And Trim(flexDuctConnect(rowDuct, 10)) = "" Then flexDuctConnect(rowDuct, 10) = strBuf2(idx)
                        Next
                        flexDuctConnect(rowDuct, 16) = strRM1
                        flexDuctConnect(rowDuct, 17) = strH1
                    End If
                    ' Level 2 row. Its route number is 12 by default and at positions 1 and 2, 22
                    ' at position 3, 32 at positions 4 and 5, and 42 at position 6.
                    If strRM2 <> "" Then
                        flexDuctConnect.Rows.Count += 1
                        rowDuct = flexDuctConnect.Rows.Count - 1
                        flexDuctConnect(rowDuct, 0) = cntError
                        flexDuctConnect(rowDuct, 1) = intSa15Gp3
                        If cntError = 2 Then flexDuctConnect(rowDuct, 1) = intCount
                        flexDuctConnect(rowDuct, 2) = intRoomTypeMax
                        flexDuctConnect(rowDuct, 3) = 12
                        Select Case intRoomU_STeiin
                            Case 1
                                flexDuctConnect(rowDuct, 3) = 12
                            Case 2
                                flexDuctConnect(rowDuct, 3) = 12
                            Case 3
                                flexDuctConnect(rowDuct, 3) = 22
                            Case 4
                                flexDuctConnect(rowDuct, 3) = 32
                            Case 5
                                flexDuctConnect(rowDuct, 3) = 32
                            Case 6
                                flexDuctConnect(rowDuct, 3) = 42
                        End Select
                        flexDuctConnect(rowDuct, 4) = intRoomU_STeiin
                        Select Case cntError
                            Case 1
                                Select Case intRoomU_STeiin
                                    Case 1 : flexDuctConnect(rowDuct, 5) = intSa15Sp1
                                    Case 2 : flexDuctConnect(rowDuct, 5) = intSa15Sp2
                                    Case 3 : flexDuctConnect(rowDuct, 5) = intSa15Sp3
                                    Case 4 : flexDuctConnect(rowDuct, 5) = intSa15Sp4
                                    Case 5 : flexDuctConnect(rowDuct, 5) = intSa15Sp5
                                    Case 6 : flexDuctConnect(rowDuct, 5) = intSa15Sp6
                                End Select
                            Case 2
                                Select Case intRoomU_STeiin
                                    Case 1 : flexDuctConnect(rowDuct, 5) = intSa15General1
                                    Case 2 : flexDuctConnect(rowDuct, 5) = intSa15General2
                                    Case 3 : flexDuctConnect(rowDuct, 5) = intSa15General3
                                    Case 4 : flexDuctConnect(rowDuct, 5) = intSa15General4
                                    Case 5 : flexDuctConnect(rowDuct, 5) = intSa15General5
                                    Case 6 : flexDuctConnect(rowDuct, 5) = intSa15General6
                                End Select
                        End Select
                        flexDuctConnect(rowDuct, 6) = Trim(flexSystem2(w_lngSpRow, 7))
                        cntSplit2 = SplitStringByDelimiter(strRM2, strBuf, ",")
                        cntSplit3 = SplitStringByDelimiter(strH2, strBuf2, ",")
                        For idx = 0 To cntSplit2 - 1
                            If strBuf(idx) = "v" Then flexDuctConnect(rowDuct, 7) = strBuf2(idx)
                            If strBuf(idx) = "H" Or strBuf(idx) = "A" Or strBuf(idx) = "G" Or strBuf(idx) = "X" Or strBuf(idx) = "Y" Or strBuf(idx) = "h" Then flexDuctConnect(rowDuct, 9) = strBuf2(idx)
                            If strBuf(idx).Substring(0, 1) = "R" And Trim(flexDuctConnect(rowDuct, 10)) = "" Then flexDuctConnect(rowDuct, 10) = strBuf2(idx)
                        Next
                        flexDuctConnect(rowDuct, 16) = strRM2
                        flexDuctConnect(rowDuct, 17) = strH2
                    End If
                    ' Level 3 row with the same layout. Route numbers are 13, 23, 33 or 43 by the
                    ' same position rule.
                    If strRM3 <> "" Then
                        flexDuctConnect.Rows.Count += 1
                        rowDuct = flexDuctConnect.Rows.Count - 1
                        flexDuctConnect(rowDuct, 0) = cntError
                        flexDuctConnect(rowDuct, 1) = intSa15Gp3
                        If cntError = 2 Then flexDuctConnect(rowDuct, 1) = intCount
                        flexDuctConnect(rowDuct, 2) = intRoomTypeMax
                        flexDuctConnect(rowDuct, 3) = 13
                        Select Case intRoomU_STeiin
                            Case 1
                                flexDuctConnect(rowDuct, 3) = 13
                            Case 2
                                flexDuctConnect(rowDuct, 3) = 13
                            Case 3
                                flexDuctConnect(rowDuct, 3) = 23
                            Case 4
                                flexDuctConnect(rowDuct, 3) = 33
                            Case 5
                                flexDuctConnect(rowDuct, 3) = 33
                            Case 6
                                flexDuctConnect(rowDuct, 3) = 43
                        End Select
                        flexDuctConnect(rowDuct, 6) = Trim(flexSystem2(w_lngSpRow, 7))
                        flexDuctConnect(rowDuct, 4) = intRoomU_STeiin
                        Select Case cntError
                            Case 1
                                Select Case intRoomU_STeiin
                                    Case 1 : flexDuctConnect(rowDuct, 5) = intSa15Sp1
                                    Case 2 : flexDuctConnect(rowDuct, 5) = intSa15Sp2
                                    Case 3 : flexDuctConnect(rowDuct, 5) = intSa15Sp3
                                    Case 4 : flexDuctConnect(rowDuct, 5) = intSa15Sp4
                                    Case 5 : flexDuctConnect(rowDuct, 5) = intSa15Sp5
                                    Case 6 : flexDuctConnect(rowDuct, 5) = intSa15Sp6
                                End Select
                            Case 2
                                Select Case intRoomU_STeiin
                                    Case 1 : flexDuctConnect(rowDuct, 5) = intSa15General1
                                    Case 2 : flexDuctConnect(rowDuct, 5) = intSa15General2
                                    Case 3 : flexDuctConnect(rowDuct, 5) = intSa15General3
                                    Case 4 : flexDuctConnect(rowDuct, 5) = intSa15General4
                                    Case 5 : flexDuctConnect(rowDuct, 5) = intSa15General5
                                    Case 6 : flexDuctConnect(rowDuct, 5) = intSa15General6
                                End Select
                        End Select
                        cntSplit2 = SplitStringByDelimiter(strRM3, strBuf, ",")
                        cntSplit3 = SplitStringByDelimiter(strH3, strBuf2, ",")
                        For idx = 0 To cntSplit2 - 1
                            If strBuf(idx) = "v" Then flexDuctConnect(rowDuct, 7) = strBuf2(idx)
                            If strBuf(idx) = "H" Or strBuf(idx) = "A" Or strBuf(idx) = "G" Or strBuf(idx) = "X" Or strBuf(idx) = "Y" Or strBuf(idx) = "h" Then flexDuctConnect(rowDuct, 9) = strBuf2(idx)
                            If strBuf(idx).Substring(0, 1) = "R" And Trim(flexDuctConnect(rowDuct, 10)) = "" Then flexDuctConnect(rowDuct, 10) = strBuf2(idx)
                        Next
                        flexDuctConnect(rowDuct, 16) = strRM3
                        flexDuctConnect(rowDuct, 17) = strH3
                    End If
                    ' Level 4 row. Route numbers are 14, 24, 34 or 44.
                    If strRM4 <> "" Then
                        flexDuctConnect.Rows.Count += 1
                        rowDuct = flexDuctConnect.Rows.Count - 1
                        flexDuctConnect(rowDuct, 0) = cntError
                        flexDuctConnect(rowDuct, 1) = intSa15Gp3
                        If cntError = 2 Then flexDuctConnect(rowDuct, 1) = intCount
                        flexDuctConnect(rowDuct, 2) = intRoomTypeMax
                        flexDuctConnect(rowDuct, 3) = 14
                        Select Case intRoomU_STeiin
                            Case 1
                                flexDuctConnect(rowDuct, 3) = 14
                            Case 2
                                flexDuctConnect(rowDuct, 3) = 14
                            Case 3
                                flexDuctConnect(rowDuct, 3) = 24
                            Case 4
                                flexDuctConnect(rowDuct, 3) = 34
                            Case 5
                                flexDuctConnect(rowDuct, 3) = 34
                            Case 6
                                flexDuctConnect(rowDuct, 3) = 44
                        End Select
                        flexDuctConnect(rowDuct, 4) = intRoomU_STeiin
                        Select Case cntError
                            Case 1
                                Select Case intRoomU_STeiin
                                    Case 1 : flexDuctConnect(rowDuct, 5) = intSa15Sp1
                                    Case 2 : flexDuctConnect(rowDuct, 5) = intSa15Sp2
                                    Case 3 : flexDuctConnect(rowDuct, 5) = intSa15Sp3
                                    Case 4 : flexDuctConnect(rowDuct, 5) = intSa15Sp4
                                    Case 5 : flexDuctConnect(rowDuct, 5) = intSa15Sp5
                                    Case 6 : flexDuctConnect(rowDuct, 5) = intSa15Sp6
                                End Select
                            Case 2
                                Select Case intRoomU_STeiin
                                    Case 1 : flexDuctConnect(rowDuct, 5) = intSa15General1
                                    Case 2 : flexDuctConnect(rowDuct, 5) = intSa15General2
                                    Case 3 : flexDuctConnect(rowDuct, 5) = intSa15General3
                                    Case 4 : flexDuctConnect(rowDuct, 5) = intSa15General4
                                    Case 5 : flexDuctConnect(rowDuct, 5) = intSa15General5
                                    Case 6 : flexDuctConnect(rowDuct, 5) = intSa15General6
                                End Select
                        End Select
                        flexDuctConnect(rowDuct, 6) = Trim(flexSystem2(w_lngSpRow, 7))
                        cntSplit2 = SplitStringByDelimiter(strRM4, strBuf, ",")
                        cntSplit3 = SplitStringByDelimiter(strH4, strBuf2, ",")
                        For idx = 0 To cntSplit2 - 1
                            If strBuf(idx) = "v" Then flexDuctConnect(rowDuct, 7) = strBuf2(idx)
                            If strBuf(idx) = "H" Or strBuf(idx) = "A" Or strBuf(idx) = "G" Or strBuf(idx) = "X" Or strBuf(idx) = "Y" Or strBuf(idx) = "h" Then flexDuctConnect(rowDuct, 9) = strBuf2(idx)
                            If strBuf(idx).Substring(0, 1) = "R" And Trim(flexDuctConnect(rowDuct, 10)) = "" Then flexDuctConnect(rowDuct, 10) = strBuf2(idx)
                        Next
                        flexDuctConnect(rowDuct, 16) = strRM4
                        flexDuctConnect(rowDuct, 17) = strH4
                    End If
                    ' Level 5 row. Route numbers are 15, 25, 35 or 45.
                    If strRM5 <> "" Then
                        flexDuctConnect.Rows.Count += 1
                        rowDuct = flexDuctConnect.Rows.Count - 1
                        flexDuctConnect(rowDuct, 0) = cntError
                        flexDuctConnect(rowDuct, 1) = intSa15Gp3
                        If cntError = 2 Then flexDuctConnect(rowDuct, 1) = intCount
                        flexDuctConnect(rowDuct, 2) = intRoomTypeMax
                        flexDuctConnect(rowDuct, 3) = 15
                        Select Case intRoomU_STeiin
                            Case 1
                                flexDuctConnect(rowDuct, 3) = 15
                            Case 2
                                flexDuctConnect(rowDuct, 3) = 15
                            Case 3
                                flexDuctConnect(rowDuct, 3) = 25
                            Case 4
                                flexDuctConnect(rowDuct, 3) = 35
                            Case 5
                                flexDuctConnect(rowDuct, 3) = 35
                            Case 6
                                flexDuctConnect(rowDuct, 3) = 45
                        End Select
                        flexDuctConnect(rowDuct, 4) = intRoomU_STeiin
                        Select Case cntError
                            Case 1
                                Select Case intRoomU_STeiin
                                    Case 1 : flexDuctConnect(rowDuct, 5) = intSa15Sp1
                                    Case 2 : flexDuctConnect(rowDuct, 5) = intSa15Sp2
                                    Case 3 : flexDuctConnect(rowDuct, 5) = intSa15Sp3
                                    Case 4 : flexDuctConnect(rowDuct, 5) = intSa15Sp4
                                    Case 5 : flexDuctConnect(rowDuct, 5) = intSa15Sp5
                                    Case 6 : flexDuctConnect(rowDuct, 5) = intSa15Sp6
                                End Select
                            Case 2
                                Select Case intRoomU_STeiin
                                    Case 1 : flexDuctConnect(rowDuct, 5) = intSa15General1
                                    Case 2 : flexDuctConnect(rowDuct, 5) = intSa15General2
                                    Case 3 : flexDuctConnect(rowDuct, 5) = intSa15General3
                                    Case 4 : flexDuctConnect(rowDuct, 5) = intSa15General4
                                    Case 5 : flexDuctConnect(rowDuct, 5) = intSa15General5
                                    Case 6 : flexDuctConnect(rowDuct, 5) = intSa15General6
                                End Select
                        End Select
                        flexDuctConnect(rowDuct, 6) = Trim(flexSystem2(w_lngSpRow, 7))
                        cntSplit2 = SplitStringByDelimiter(strRM5, strBuf, ",")
                        cntSplit3 = SplitStringByDelimiter(strH5, strBuf2, ",")
                        For idx = 0 To cntSplit2 - 1
                            If strBuf(idx) = "v" Then flexDuctConnect(rowDuct, 7) = strBuf2(idx)
                            If strBuf(idx) = "H" Or strBuf(idx) = "A" Or strBuf(idx) = "G" Or strBuf(idx) = "X" Or strBuf(idx) = "Y" Or strBuf(idx) = "h" Then flexDuctConnect(rowDuct, 9) = strBuf2(idx)
                            If strBuf(idx).Substring(0, 1) = "R" And Trim(flexDuctConnect(rowDuct, 10)) = "" Then flexDuctConnect(rowDuct, 10) = strBuf2(idx)
                        Next
                        flexDuctConnect(rowDuct, 16) = strRM5
                        flexDuctConnect(rowDuct, 17) = strH5
                    End If
                    ' Level 6 row. Route numbers are 16, 26, 36 or 46.
                    If strRM6 <> "" Then
                        flexDuctConnect.Rows.Count += 1
                        rowDuct = flexDuctConnect.Rows.Count - 1
                        flexDuctConnect(rowDuct, 0) = cntError
                        flexDuctConnect(rowDuct, 1) = intSa15Gp3
                        If cntError = 2 Then flexDuctConnect(rowDuct, 1) = intCount
                        flexDuctConnect(rowDuct, 2) = intRoomTypeMax
                        flexDuctConnect(rowDuct, 3) = 16
                        Select Case intRoomU_STeiin
                            Case 1
                                flexDuctConnect(rowDuct, 3) = 16
                            Case 2
                                flexDuctConnect(rowDuct, 3) = 16
                            Case 3
                                flexDuctConnect(rowDuct, 3) = 26
                            Case 4
                                flexDuctConnect(rowDuct, 3) = 36
                            Case 5
                                flexDuctConnect(rowDuct, 3) = 36
                            Case 6
                                flexDuctConnect(rowDuct, 3) = 46
                        End Select
                        flexDuctConnect(rowDuct, 4) = intRoomU_STeiin
                        Select Case cntError
                            Case 1
                                Select Case intRoomU_STeiin
                                    Case 1 : flexDuctConnect(rowDuct, 5) = intSa15Sp1
                                    Case 2 : flexDuctConnect(rowDuct, 5) = intSa15Sp2
                                    Case 3 : flexDuctConnect(rowDuct, 5) = intSa15Sp3
                                    Case 4 : flexDuctConnect(rowDuct, 5) = intSa15Sp4
                                    Case 5 : flexDuctConnect(rowDuct, 5) = intSa15Sp5
                                    Case 6 : flexDuctConnect(rowDuct, 5) = intSa15Sp6
                                End Select
                            Case 2
                                Select Case intRoomU_STeiin
                                    Case 1 : flexDuctConnect(rowDuct, 5) = intSa15General1
                                    Case 2 : flexDuctConnect(rowDuct, 5) = intSa15General2
                                    Case 3 : flexDuctConnect(rowDuct, 5) = intSa15General3
                                    Case 4 : flexDuctConnect(rowDuct, 5) = intSa15General4
                                    Case 5 : flexDuctConnect(rowDuct, 5) = intSa15General5
                                    Case 6 : flexDuctConnect(rowDuct, 5) = intSa15General6
                                End Select
                        End Select
                        flexDuctConnect(rowDuct, 6) = Trim(flexSystem2(w_lngSpRow, 7))
                        cntSplit2 = SplitStringByDelimiter(strRM6, strBuf, ",")
                        cntSplit3 = SplitStringByDelimiter(strH6, strBuf2, ",")
                        For idx = 0 To cntSplit2 - 1
                            If strBuf(idx) = "v" Then flexDuctConnect(rowDuct, 7) = strBuf2(idx)
                            If strBuf(idx) = "H" Or strBuf(idx) = "A" Or strBuf(idx) = "G" Or strBuf(idx) = "X" Or strBuf(idx) = "Y" Or strBuf(idx) = "h" Then flexDuctConnect(rowDuct, 9) = strBuf2(idx)
                            If strBuf(idx).Substring(0, 1) = "R" And Trim(flexDuctConnect(rowDuct, 10)) = "" Then flexDuctConnect(rowDuct, 10) = strBuf2(idx)
                        Next
                        flexDuctConnect(rowDuct, 16) = strRM6
                        flexDuctConnect(rowDuct, 17) = strH6
                    End If
                    ' Level 7 row. Route numbers are 17, 27, 37 or 47.
                    If strRM7 <> "" Then
                        flexDuctConnect.Rows.Count += 1
                        rowDuct = flexDuctConnect.Rows.Count - 1
                        flexDuctConnect(rowDuct, 0) = cntError
                        flexDuctConnect(rowDuct, 1) = intSa15Gp3
                        If cntError = 2 Then flexDuctConnect(rowDuct, 1) = intCount
                        flexDuctConnect(rowDuct, 2) = intRoomTypeMax
                        flexDuctConnect(rowDuct, 3) = 17
                        Select Case intRoomU_STeiin
                            Case 1
                                flexDuctConnect(rowDuct, 3) = 17
                            Case 2
                                flexDuctConnect(rowDuct, 3) = 17
                            Case 3
                                flexDuctConnect(rowDuct, 3) = 27
                            Case 4
                                flexDuctConnect(rowDuct, 3) = 37
                            Case 5
                                flexDuctConnect(rowDuct, 3) = 37
                            Case 6
                                flexDuctConnect(rowDuct, 3) = 47
                        End Select
                        flexDuctConnect(rowDuct, 4) = intRoomU_STeiin
                        Select Case cntError
                            Case 1
                                Select Case intRoomU_STeiin
                                    Case 1 : flexDuctConnect(rowDuct, 5) = intSa15Sp1
                                    Case 2 : flexDuctConnect(rowDuct, 5) = intSa15Sp2
                                    Case 3 : flexDuctConnect(rowDuct, 5) = intSa15Sp3
                                    Case 4 : flexDuctConnect(rowDuct, 5) = intSa15Sp4
                                    Case 5 : flexDuctConnect(rowDuct, 5) = intSa15Sp5
                                    Case 6 : flexDuctConnect(rowDuct, 5) = intSa15Sp6
                                End Select
                            Case 2
                                Select Case intRoomU_STeiin
                                    Case 1 : flexDuctConnect(rowDuct, 5) = intSa15General1
                                    Case 2 : flexDuctConnect(rowDuct, 5) = intSa15General2
                                    Case 3 : flexDuctConnect(rowDuct, 5) = intSa15General3
                                    Case 4 : flexDuctConnect(rowDuct, 5) = intSa15General4
                                    Case 5 : flexDuctConnect(rowDuct, 5) = intSa15General5
                                    Case 6 : flexDuctConnect(rowDuct, 5) = intSa15General6
                                End Select
                        End Select
                        flexDuctConnect(rowDuct, 6) = Trim(flexSystem2(w_lngSpRow, 7))
                        cntSplit2 = SplitStringByDelimiter(strRM7, strBuf, ",")
                        cntSplit3 = SplitStringByDelimiter(strH7, strBuf2, ",")
                        For idx = 0 To cntSplit2 - 1
                            If strBuf(idx) = "v" Then flexDuctConnect(rowDuct, 7) = strBuf2(idx)
                            If strBuf(idx) = "H" Or strBuf(idx) = "A" Or strBuf(idx) = "G" Or strBuf(idx) = "X" Or strBuf(idx) = "Y" Or strBuf(idx) = "h" Then flexDuctConnect(rowDuct, 9) = strBuf2(idx)
                            If strBuf(idx).Substring(0, 1) = "R" And Trim(flexDuctConnect(rowDuct, 10)) = "" Then flexDuctConnect(rowDuct, 10) = strBuf2(idx)
                        Next
                        flexDuctConnect(rowDuct, 16) = strRM7
                        flexDuctConnect(rowDuct, 17) = strH7
                    End If
                End If

                'C空調から先の経路を出力する
                If intRoomTypeMax = 1 Or intRoomTypeMax = 2 Then
                    ' Runs only when a first C route was kept. It writes one row per branch that
                    ' leaves that route's C point.
                    If strCH1 <> "" Then
                        cntSplit2 = SplitStringByDelimiter(strCRM1, strBuf, ",")
                        cntSplit3 = SplitStringByDelimiter(strCH1, strBuf2, ",")
                        For idx = 0 To cntSplit2 - 1
                            ' The loop does not stop at the first C, so AiteC ends up as the last
                            ' C point on the route. All branch traces below start from that point.
                            If strBuf(idx) = "C" Then AiteC = CShort(strBuf2(idx))
                        Next
                        ' The per-level strings are cleared and reused to hold the branches after
                        ' the C. Their earlier routes were already written to the grid above.
                        strRM1 = ""
                        strH1 = ""
                        strRM2 = ""
                        strH2 = ""
                        strRM3 = ""
                        strH3 = ""
                        strRM4 = ""
                        strH4 = ""
                        strRM5 = ""
                        strH5 = ""
                        strRM6 = ""
                        strH6 = ""
                        strRM7 = ""
                        strH7 = ""
                        ' strRMC and strHC build one branch at a time. flgHit records whether
                        ' anything was found on that level, and cntHit counts the slots filled.
                        Dim strRMC As String = ""
                        Dim strHC As String = ""
                        Dim flgHit As Short = 0
                        Dim cntHit As Short = 0
                        Dim cntLoop As Short = 0
                        ' Each of the seven tries starts again from the C point, with a new kind
                        ' list beginning with "C".
                        For cntLoop = 1 To 7
                            Aite = AiteC
                            ' Branch n starts from the C point at level n + 1, so levels 2 to 8
                            ' are tried. More than seven branches from one C are never looked at.
                            WKaisou = cntLoop + 1
                            strRMC = "C"
                            strHC = CStr(Aite)
                            flgHit = 0
                            ' Each pass of this loop adds one point to the branch. The loop stops
                            ' on 9999 or on a terminal kind.
                            Do
                                Call GetAite(Aite, WKaisou, AR, AD, kndName, 1)
                                If AR = 9999 Then
                                    Exit Do
                                End If
                                ' flgHit is set only after GetAite returns a real point. A level
                                ' with nothing connected leaves strRMC as just "C" and strHC as
                                ' the C point alone.
                                flgHit = 1
                                strHC = strHC & "," & AR
                                If kndName.Substring(0, 1) = "R" Then
                                    strRMC = strRMC & "," & kndName & AD
                                Else
                                    strRMC = strRMC & "," & kndName
                                End If
                                If kndName = "H" Or kndName = "A" Or kndName = "G" Or kndName = "X" Or kndName = "Y" Or kndName = "h" Then
                                    Exit Do
                                End If
                                ' After a B or T point the trace always continues on level 2,
                                ' whatever AD GetAite returned.
                                If kndName = "B" Or kndName = "T" Then AD = 2
                                ' Unlike the first trace, a C met after the first C always
                                ' continues at level 2. A branch can therefore pass through
                                ' further C points until a terminal kind or 9999 ends it.
                                If kndName = "C" Then AD = 2
                                Aite = AR
                                WKaisou = AD
                            Loop
                            ' For output position 2, every one of the seven levels counts as a
                            ' hit, even when GetAite found nothing. This keeps slot n tied to
                            ' level n + 1, so the route number can use cntLoop below.
                            If cntError = 2 Then flgHit = 1
                            ' Hits are packed into slots 1, 2, … in level order, so empty levels
                            ' leave no gap for output position 1.
                            If flgHit = 1 Then
                                ' For output position 1, branches found on levels 3 and 5 go into
                                ' slots 1 and 2, and slots 3 to 7 stay empty.
                                cntHit = cntHit + 1
                                Select Case cntHit
                                    Case 1
                                        strRM1 = strRMC
                                        strH1 = strHC
                                    Case 2
                                        strRM2 = strRMC
                                        strH2 = strHC
                                    Case 3
                                        strRM3 = strRMC
                                        strH3 = strHC
                                    Case 4
                                        strRM4 = strRMC
                                        strH4 = strHC
                                    Case 5
                                        strRM5 = strRMC
                                        strH5 = strHC
                                    Case 6
                                        strRM6 = strRMC
                                        strH6 = strHC
                                    Case 7
                                        strRM7 = strRMC
                                        strH7 = strHC
                                End Select
                            End If
                        Next
                        ' cntHit is reset so it can count rows actually written, which is what the
                        ' route numbering uses.
                        cntHit = 0
                        ' A second pass over the seven slots writes one row per slot that holds a
                        ' branch. Empty slots are "" and are skipped.
                        For cntLoop = 1 To 7
                            Select Case cntLoop
                                Case 1
                                    strRMC = strRM1
                                    strHC = strH1
                                Case 2
                                    strRMC = strRM2
                                    strHC = strH2
                                Case 3
                                    strRMC = strRM3
                                    strHC = strH3
                                Case 4
                                    strRMC = strRM4
                                    strHC = strH4
                                Case 5
                                    strRMC = strRM5
                                    strHC = strH5
                                Case 6
                                    strRMC = strRM6
                                    strHC = strH6
                                Case 7
                                    strRMC = strRM7
                                    strHC = strH7
                            End Select
                            ' For output position 2 every slot was filled. Slots whose branch
                            ' found nothing still hold just "C", and clearing them here keeps them
                            ' from becoming rows.
                            If cntError = 2 Then
                                If strRMC = "C" Then strRMC = ""
                            End If
                            If strRMC <> "" Then
                                flexDuctConnect.Rows.Count += 1
                                rowDuct = flexDuctConnect.Rows.Count - 1
                                ' cntHit now counts written rows, giving 1, 2, … for the route
                                ' numbers of output position 1.
                                cntHit = cntHit + 1
                                flexDuctConnect(rowDuct, 0) = cntError
                                If intRoomTypeMax = 1 Then
                                    flexDuctConnect(rowDuct, 1) = intSa15Gp1
                                ElseIf intRoomTypeMax = 2 Then
                                    flexDuctConnect(rowDuct, 1) = intSa15Gp2
                                End If
                                If cntError = 2 Then flexDuctConnect(rowDuct, 1) = intCount
                                flexDuctConnect(rowDuct, 2) = intRoomTypeMax
                                If intRoomTypeMax = 1 Then
                                    ' Route number = tens digit from the position plus the hit
                                    ' count. For example, position 3 with two branches gives 21
                                    ' and 22.
                                    flexDuctConnect(rowDuct, 3) = 30 + cntHit
                                Else
                                    flexDuctConnect(rowDuct, 3) = 20 + cntHit
                                End If
                                ' Positions 1 to 6 replace the type default. For example, position
                                ' 6 with three branches gives 41, 42 and 43.
                                Select Case intRoomU_STeiin
                                    Case 1
                                        flexDuctConnect(rowDuct, 3) = 10 + cntHit
                                    Case 2
                                        flexDuctConnect(rowDuct, 3) = 10 + cntHit
                                    Case 3
                                        flexDuctConnect(rowDuct, 3) = 20 + cntHit
                                    Case 4
                                        flexDuctConnect(rowDuct, 3) = 30 + cntHit
                                    Case 5
                                        flexDuctConnect(rowDuct, 3) = 30 + cntHit
                                    Case 6
                                        flexDuctConnect(rowDuct, 3) = 40 + cntHit
                                End Select
                                ' Output position 2 numbers the route by level (cntLoop), not by
                                ' hit order. Any gaps between levels therefore stay visible in the
                                ' route number.
                                If cntError = 2 Then
                                    If intRoomTypeMax = 1 Then
                                        flexDuctConnect(rowDuct, 3) = 30 + cntLoop
                                    Else
                                        flexDuctConnect(rowDuct, 3) = 20 + cntLoop
                                    End If
                                    Select Case intRoomU_STeiin
                                        Case 1
                                            flexDuctConnect(rowDuct, 3) = 10 + cntLoop
                                        Case 2
                                            flexDuctConnect(rowDuct, 3) = 10 + cntLoop
                                        Case 3
                                            flexDuctConnect(rowDuct, 3) = 20 + cntLoop
                                        Case 4
                                            flexDuctConnect(rowDuct, 3) = 30 + cntLoop
                                        Case 5
                                            flexDuctConnect(rowDuct, 3) = 30 + cntLoop
                                        Case 6
                                            flexDuctConnect(rowDuct, 3) = 40 + cntLoop
                                    End Select
                                End If
                                flexDuctConnect(rowDuct, 4) = intRoomU_STeiin
                                Select Case cntError
                                    Case 1
                                        Select Case intRoomU_STeiin
                                            Case 1 : flexDuctConnect(rowDuct, 5) = intSa15Sp1
                                            Case 2 : flexDuctConnect(rowDuct, 5) = intSa15Sp2
                                            Case 3 : flexDuctConnect(rowDuct, 5) = intSa15Sp3
                                            Case 4 : flexDuctConnect(rowDuct, 5) = intSa15Sp4
                                            Case 5 : flexDuctConnect(rowDuct, 5) = intSa15Sp5
                                            Case 6 : flexDuctConnect(rowDuct, 5) = intSa15Sp6
                                        End Select
                                    Case 2
                                        Select Case intRoomU_STeiin
                                            Case 1 : flexDuctConnect(rowDuct, 5) = intSa15General1
                                            Case 2 : flexDuctConnect(rowDuct, 5) = intSa15General2
                                            Case 3 : flexDuctConnect(rowDuct, 5) = intSa15General3
                                            Case 4 : flexDuctConnect(rowDuct, 5) = intSa15General4
                                            Case 5 : flexDuctConnect(rowDuct, 5) = intSa15General5
                                            Case 6 : flexDuctConnect(rowDuct, 5) = intSa15General6
                                        End Select
                                End Select
                                ' Columns 6, 7, 9, 10, 16 and 17 are filled as on the other rows.
                                ' Column 8 stays blank on branch rows.
                                flexDuctConnect(rowDuct, 6) = Trim(flexSystem2(w_lngSpRow, 7))
                                cntSplit2 = SplitStringByDelimiter(strRMC, strBuf, ",")
                                cntSplit3 = SplitStringByDelimiter(strHC, strBuf2, ",")
                                For idx = 0 To cntSplit2 - 1
                                    ' Branch kind lists start with "C", not "v", so column 7 stays
                                    ' blank. Column 9 gets the terminal point when the branch
                                    ' ended on a terminal kind.
                                    If strBuf(idx) = "v" Then flexDuctConnect(rowDuct, 7) = strBuf2(idx)
                                    If strBuf(idx) = "H" Or strBuf(idx) = "A" Or strBuf(idx) = "G" Or strBuf(idx) = "X" Or strBuf(idx) = "Y" Or strBuf(idx) = "h" Then flexDuctConnect(rowDuct, 9) = strBuf2(idx)
                                    If strBuf(idx).Substring(0, 1) = "R" And Trim(flexDuctConnect(rowDuct, 10)) = "" Then flexDuctConnect(rowDuct, 10) = strBuf2(idx)
                                Next
                                ' Columns 16 and 17 hold the branch from the C point onward. Its
                                ' pressure loss and length in the final pass therefore cover only
                                ' the branch.
                                flexDuctConnect(rowDuct, 16) = strRMC
                                flexDuctConnect(rowDuct, 17) = strHC
                            End If
                        Next
                    End If
                    ' The second C route is handled exactly like the first, starting from its own
                    ' last C point. AiteC and all the slot strings are overwritten.
                    If strCH2 <> "" Then
                        cntSplit2 = SplitStringByDelimiter(strCRM2, strBuf, ",")
                        cntSplit3 = SplitStringByDelimiter(strCH2, strBuf2, ",")
                        ' AiteC becomes the last C point of the second kept route.
                        For idx = 0 To cntSplit2 - 1
                            If strBuf(idx) = "C" Then AiteC = CShort(strBuf2(idx))
                        Next
                        strRM1 = ""
                        strH1 = ""
                        strRM2 = ""
                        strH2 = ""
                        strRM3 = ""
                        strH3 = ""
                        strRM4 = ""
                        strH4 = ""
                        strRM5 = ""
                        strH5 = ""
                        strRM6 = ""
                        strH6 = ""
                        strRM7 = ""
                        strH7 = ""
                        Dim strRMC As String = ""
                        Dim strHC As String = ""
                        Dim flgHit As Short = 0
                        Dim cntHit As Short = 0
                        Dim cntLoop As Short = 0
                        ' The same seven level tries as for the first route, on levels 2 to 8 from
                        ' AiteC, refilling the slot strings.
                        For cntLoop = 1 To 7
                            Aite = AiteC
                            WKaisou = cntLoop + 1
                            strRMC = "C"
                            strHC = CStr(Aite)
                            flgHit = 0
                            Do
                                Call GetAite(Aite, WKaisou, AR, AD, kndName, 1)
                                If AR = 9999 Then
                                    Exit Do
                                End If
                                flgHit = 1
                                strHC = strHC & "," & AR
                                If kndName.Substring(0, 1) = "R" Then
                                    strRMC = strRMC & "," & kndName & AD
                                Else
                                    strRMC = strRMC & "," & kndName
                                End If
                                If kndName = "H" Or kndName = "A" Or kndName = "G" Or kndName = "X" Or kndName = "Y" Or kndName = "h" Then
                                    Exit Do
                                End If
                                ' As in the first branch trace, B, T and C points all continue on
                                ' level 2.
                                If kndName = "B" Or kndName = "T" Then AD = 2
                                If kndName = "C" Then AD = 2
                                Aite = AR
                                WKaisou = AD
                            Loop
                            If cntError = 2 Then flgHit = 1
                            If flgHit = 1 Then
                                cntHit = cntHit + 1
                                Select Case cntHit
                                    Case 1
                                        strRM1 = strRMC
                                        strH1 = strHC
                                    Case 2
                                        strRM2 = strRMC
                                        strH2 = strHC
                                    Case 3
                                        strRM3 = strRMC
                                        strH3 = strHC
                                    Case 4
                                        strRM4 = strRMC
                                        strH4 = strHC
                                    Case 5
                                        strRM5 = strRMC
                                        strH5 = strHC
                                    Case 6
                                        strRM6 = strRMC
                                        strH6 = strHC
                                    Case 7
                                        strRM7 = strRMC
                                        strH7 = strHC
                                End Select
                            End If
                        Next
                        ' Reset so that the written rows of this route are numbered from 1 again.
                        cntHit = 0
                        For cntLoop = 1 To 7
                            Select Case cntLoop
                                Case 1
                                    strRMC = strRM1
                                    strHC = strH1
                                Case 2
                                    strRMC = strRM2
                                    strHC = strH2
                                Case 3
                                    strRMC = strRM3
                                    strHC = strH3
                                Case 4
                                    strRMC = strRM4
                                    strHC = strH4
                                Case 5
                                    strRMC = strRM5
                                    strHC = strH5
                                Case 6
                                    strRMC = strRM6
                                    strHC = strH6
                                Case 7
                                    strRMC = strRM7
                                    strHC = strH7
                            End Select
                            ' The same removal of slots that hold only "C" for output position 2.
                            If cntError = 2 Then
                                If strRMC = "C" Then strRMC = ""
                            End If
                            If strRMC <> "" Then
                                flexDuctConnect.Rows.Count += 1
                                rowDuct = flexDuctConnect.Rows.Count - 1
                                cntHit = cntHit + 1
                                flexDuctConnect(rowDuct, 0) = cntError
                                If intRoomTypeMax = 1 Then
                                    flexDuctConnect(rowDuct, 1) = intSa15Gp1
                                ElseIf intRoomTypeMax = 2 Then
                                    flexDuctConnect(rowDuct, 1) = intSa15Gp2
                                End If
                                ' Output position 2 again puts the room's pair number in column 1.
                                If cntError = 2 Then flexDuctConnect(rowDuct, 1) = intCount
                                flexDuctConnect(rowDuct, 2) = intRoomTypeMax
                                ' For the second C route's branches, SA rooms and position 4 use
                                ' the 40s, while the first route's branches use the 30s. The two
                                ' routes' numbers stay apart, for example 31, 32 and 41, 42.
                                If intRoomTypeMax = 1 Then
                                    flexDuctConnect(rowDuct, 3) = 40 + cntHit
                                Else
                                    flexDuctConnect(rowDuct, 3) = 20 + cntHit
                                End If
                                ' Positions 1, 2, 3, 5 and 6 give the same tens digits as the
                                ' first route's branches. At those positions both routes' branches
                                ' are numbered alike; for example, position 3 gives 21, 22, … for
                                ' each.
                                Select Case intRoomU_STeiin
                                    Case 1
                                        flexDuctConnect(rowDuct, 3) = 10 + cntHit
                                    Case 2
                                        flexDuctConnect(rowDuct, 3) = 10 + cntHit
                                    Case 3
                                        flexDuctConnect(rowDuct, 3) = 20 + cntHit
                                    Case 4
                                        flexDuctConnect(rowDuct, 3) = 40 + cntHit
                                    Case 5
                                        flexDuctConnect(rowDuct, 3) = 30 + cntHit
                                    Case 6
                                        flexDuctConnect(rowDuct, 3) = 40 + cntHit
                                End Select
                                ' For output position 2 the numbers follow the level: 40 + cntLoop
                                ' for SA rooms by default and at position 4, and the same tens
                                ' digits as above otherwise.
                                If cntError = 2 Then
                                    If intRoomTypeMax = 1 Then
                                        flexDuctConnect(rowDuct, 3) = 40 + cntLoop
                                    Else
                                        flexDuctConnect(rowDuct, 3) = 20 + cntLoop
                                    End If
                                    Select Case intRoomU_STeiin
                                        Case 1
                                            flexDuctConnect(rowDuct, 3) = 10 + cntLoop
                                        Case 2
                                            flexDuctConnect(rowDuct, 3) = 10 + cntLoop
                                        Case 3
                                            flexDuctConnect(rowDuct, 3) = 20 + cntLoop
                                        Case 4
                                            flexDuctConnect(rowDuct, 3) = 40 + cntLoop
                                        Case 5
                                            flexDuctConnect(rowDuct, 3) = 30 + cntLoop
                                        Case 6
                                            flexDuctConnect(rowDuct, 3) = 40 + cntLoop
                                    End Select
                                End If
                                flexDuctConnect(rowDuct, 4) = intRoomU_STeiin
                                Select Case cntError
                                    Case 1
                                        Select Case intRoomU_STeiin
                                            Case 1 : flexDuctConnect(rowDuct, 5) = intSa15Sp1
                                            Case 2 : flexDuctConnect(rowDuct, 5) = intSa15Sp2
                                            Case 3 : flexDuctConnect(rowDuct, 5) = intSa15Sp3
                                            Case 4 : flexDuctConnect(rowDuct, 5) = intSa15Sp4
                                            Case 5 : flexDuctConnect(rowDuct, 5) = intSa15Sp5
                                            Case 6 : flexDuctConnect(rowDuct, 5) = intSa15Sp6
                                        End Select
                                    Case 2
                                        Select Case intRoomU_STeiin
                                            Case 1 : flexDuctConnect(rowDuct, 5) = intSa15General1
                                            Case 2 : flexDuctConnect(rowDuct, 5) = intSa15General2
                                            Case 3 : flexDuctConnect(rowDuct, 5) = intSa15General3
                                            Case 4 : flexDuctConnect(rowDuct, 5) = intSa15General4
                                            Case 5 : flexDuctConnect(rowDuct, 5) = intSa15General5
                                            Case 6 : flexDuctConnect(rowDuct, 5) = intSa15General6
                                        End Select
                                End Select
                                flexDuctConnect(rowDuct, 6) = Trim(flexSystem2(w_lngSpRow, 7))
                                cntSplit2 = SplitStringByDelimiter(strRMC, strBuf, ",")
                                cntSplit3 = SplitStringByDelimiter(strHC, strBuf2, ",")
                                For idx = 0 To cntSplit2 - 1
                                    If strBuf(idx) = "v" Then flexDuctConnect(rowDuct, 7) = strBuf2(idx)
                                    If strBuf(idx) = "H" Or strBuf(idx) = "A" Or strBuf(idx) = "G" Or strBuf(idx) = "X" Or strBuf(idx) = "Y" Or strBuf(idx) = "h" Then flexDuctConnect(rowDuct, 9) = strBuf2(idx)
                                    If strBuf(idx).Substring(0, 1) = "R" And Trim(flexDuctConnect(rowDuct, 10)) = "" Then flexDuctConnect(rowDuct, 10) = strBuf2(idx)
                                Next
                                flexDuctConnect(rowDuct, 16) = strRMC
                                flexDuctConnect(rowDuct, 17) = strHC
                            End If
                        Next
                    End If
                End If
            Next

            'ダクトの圧力損失・長さ・部材の設定
            Dim lngBuzaiCd As Short = 0
            ' Kind list and point list of the row being totalled, read back from columns 16 and
            ' 17.
            Dim strDuctRM As String = ""
            Dim strDuctH As String = ""
            ' sngDuctP sums pressure loss, cntDuctP sums the count GetDuctP returns, and
            ' sngLenTotal sums length. All three are reset for each row.
            Dim sngDuctP As Single = 0
            Dim cntDuctP As Short = 0
            Dim strBuzaiName As String = ""
            Dim intBuzaiVal As Short = 0
            Dim sngP As Single = 0
            Dim intP As Short = 0
            Dim intRoomNo As Short = 0
            Dim sngLen As Single = 0
            Dim sngLenTotal As Single = 0
            ' This pass covers every row of flexDuctConnect, so it runs after all rooms have been
            ' turned into rows.
            For rowDuct = 1 To flexDuctConnect.Rows.Count - 1
                ' The part code is the first R point stored in column 10.
                lngBuzaiCd = CIntSafty(flexDuctConnect(rowDuct, 10))
                strDuctRM = flexDuctConnect(rowDuct, 16)
                strDuctH = flexDuctConnect(rowDuct, 17)
                ' strBuf and strBuf2 are refilled for each row. Their contents from the tracing
                ' phase are no longer needed.
                cntSplit2 = SplitStringByDelimiter(strDuctRM, strBuf, ",")
                cntSplit3 = SplitStringByDelimiter(strDuctH, strBuf2, ",")
                sngDuctP = 0
                cntDuctP = 0
                sngLenTotal = 0
                ' The walk ends at the kind count. Points beyond the number of kinds are never
                ' read.
                For idx = 0 To cntSplit2 - 1
                    If strBuf(idx).Substring(0, 1) = "R" Then
                        ' Only the single character after "R" is read as the level. An R entry
                        ' with a two-digit level would be read as its first digit only. Non-R
                        ' entries are skipped, so they add no pressure loss or length.
                        intRoomNo = CIntSafty(strBuf(idx).Substring(1, 1))
                        ' strBuf and strBuf2 are parallel lists: entry i of the kind list belongs
                        ' to entry i of the point list. Each point code must convert to Short, or
                        ' CShort throws. Example: kinds "v,R1,C,R2" with points "10,11,12,13" add
                        ' up GetDuctP for point 11 at level 1 and for point 13 at level 2.
                        Call GetDuctP(CShort(strBuf2(idx)), intRoomNo, "R", sngP, intP, 0)
                        ' GetDuctP fills sngP and intP for this one segment. They are added rather
                        ' than assigned, so each R segment contributes its own share.
                        sngDuctP = sngDuctP + sngP
                        cntDuctP = cntDuctP + intP
                        ' GetDuctLenJitu gives the segment's length for the same point and level,
                        ' and it is added into the row total.
                        sngLen = GetDuctLenJitu(CShort(strBuf2(idx)), intRoomNo)
                        sngLenTotal = sngLenTotal + sngLen
                    End If
                Next
                ' Column 13 holds the summed pressure loss and column 14 the summed count that
                ' GetDuctP returns for each R segment.
                flexDuctConnect(rowDuct, 13) = sngDuctP
                flexDuctConnect(rowDuct, 14) = cntDuctP
                ' Column 15 holds the summed real duct length of all R segments on the route, and
                ' 0 when there are none.
                flexDuctConnect(rowDuct, 15) = sngLenTotal
                ' The part is looked up by the first R point code in flexBuzai column 2. If there
                ' is no match, the name and price are left blank, but the pressure loss, count and
                ' length above are already written.
                rowBuzai = flexBuzai.FindRow(CStr(lngBuzaiCd), 1, 2, False, True, False)
                If rowBuzai = -1 Then
                    ' Continue For skips only the part columns 11 and 12 of this row. The
                    ' following rows are still totalled.
                    Continue For
                End If
                ' Column 15 of flexBuzai gives the part name for column 11, and column 8 gives the
                ' value for column 12.
                strBuzaiName = Trim(flexBuzai(rowBuzai, 15))
                ' The value goes through Single and then CShort. Fractions are rounded to the
                ' nearest whole number, with halves going to the even one, and a value above 32767
                ' throws.
                intBuzaiVal = CShort(CSngSafty(flexBuzai(rowBuzai, 8)))
                flexDuctConnect(rowDuct, 11) = strBuzaiName
                flexDuctConnect(rowDuct, 12) = intBuzaiVal
            Next

            ' The undo workbook is kept in the work folder from gIni under a fixed name, so each
            ' run replaces the previous one.
            Dim strUndoFile As String = gIni.strWorkFolder & "\UndoDuctConnect.xls"
            ' The old copy is deleted first, so the undo file only ever holds this run's table.
            ' File.Delete throws if the file is held open elsewhere.
            If File.Exists(strUndoFile) Then File.Delete(strUndoFile)
            ' The table is saved to sheet "RA" together with the fixed header row and merged
            ' ranges, so it can be loaded back as it was.
            flexDuctConnect.SaveExcel(strUndoFile, "RA", FileFlags.IncludeFixedCells Or FileFlags.VisibleOnly Or FileFlags.SaveMergedRanges Or FileFlags.LoadMergedRanges)
        End If

        ' Every normal path ends here. A failure shows up as an exception instead, so False is
        ' never returned.
        chkAirSetuzoku = True
    End Function

End Class
