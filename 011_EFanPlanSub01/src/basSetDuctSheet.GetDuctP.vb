' Computes an accumulated offset length and position for one end of a duct member by walking the
' connection data in frmMain's flexBuzai, flexConn and flexPoint grids. It starts from the
' member's own offset, uses GetAite to find the neighbour at each end, and adds the offset of the
' connection it reaches. Across chains of P, p and L neighbours it hops from member to member,
' adding each member's offset and subtracting the fixed length from getDuctMethod. A floor
' penetration, an A, G, H or a neighbour, or a failed lookup ends the walk. Results return through
' the ByRef arguments and are rounded up for the listed supply codes.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Partial Module basSetDuctSheet

    ''' <summary>
    ''' The result is a running sum in sngLen and intDpos, so each Exit Sub returns whatever has
    ''' been added so far. intMotoSubNo picks the end (1 or 2) of intMotoBuzaiID where the walk
    ''' starts. intSw = 1 reads the DlenZ and DposZ columns of member rows instead of Dlen and Dpos,
    ''' both for the start member and for every member passed on the walk.
    ''' </summary>
    Public Sub GetDuctP(ByVal intMotoBuzaiID As Short, ByVal intMotoSubNo As Short, ByVal strMotoKigou As String, ByRef sngLen As Single, ByRef intDpos As Short, ByVal intSw As Short)
        '現在のFlexConn[row]が示すグラフィックオブジェクトが始まる部材中心点だけ
        '配管：最原始点、チャンバー・分岐・ベンドは以後、原点からのオフセットを積算

        Dim intConnRow As Short
        Dim intBuzaiRow As Short
        Dim i As Short
        Dim j As Short
        Dim intAiteBuzaiID As Short
        Dim intAiteSubNo As Short
        Dim strAiteKigou As String

        Dim intPointRow As Short

        Dim sngDlen As Single   'シフト
        Dim intDpos1 As Short   '同上
        Dim intApex1 As Short
        Dim intApex2 As Short
        Dim strKigou As String
        Dim sngLenZ As Single    'シフト
        Dim intDposZ As Short    '同上
        Dim intI As Short
        Dim intJ As Short
        Dim intK As Short
        Dim intFlg As Short
        Dim sngTeiLen As Single
        Dim strTemp As String
        Dim strSupply As String

        strKigou = ""
        sngDlen = 0
        intDpos1 = 0
        sngLenZ = 0
        intDposZ = 0
        ' Both outputs are cleared first, so a member missing from flexBuzai or an early exit
        ' yields zero rather than the caller's earlier values.
        sngLen = 0  'まずｾｯﾄ
        intDpos = 0
        strSupply = ""

        ' FindRow looks for an exact match in column 2 from row 1, without wrapping. A result of
        ' -1 means the member has no row and gives no starting offset.
        intBuzaiRow = frmMain.flexBuzai.FindRow(CStr(intMotoBuzaiID), 1, 2, False, True, False)
        If intBuzaiRow <> -1 Then
            '本体がある
            '本体があるためオフセットあり
            If intSw = 1 Then
                sngLen = CSngSafty(frmMain.flexBuzai.Item(intBuzaiRow, BuzaiIndex.DlenZ))
                intDpos = CIntSafty(frmMain.flexBuzai.Item(intBuzaiRow, BuzaiIndex.DposZ))
            Else
                sngLen = CSngSafty(frmMain.flexBuzai.Item(intBuzaiRow, BuzaiIndex.Dlen))
                intDpos = CIntSafty(frmMain.flexBuzai.Item(intBuzaiRow, BuzaiIndex.Dpos))
            End If
            ' The start member's column 15 value decides the rounding at the end. The same column
            ' of each member passed on the walk feeds getDuctMethod below.
            strSupply = Trim(frmMain.flexBuzai.Item(intBuzaiRow, 15))
        End If

        '相手を取得する
        Call GetAite(intMotoBuzaiID, intMotoSubNo, intAiteBuzaiID, intAiteSubNo, strKigou, 0)
        i = 0
        j = 0

        strAiteKigou = ""
        intJ = 0
        ' The opposite end is looked up too: sub 1 pairs with 2, and any other value pairs with 1.
        ' Its partner ID lands in i and its symbol in strAiteKigou. Example: intMotoSubNo = 2
        ' gives intJ = 1.
        If intMotoSubNo = 1 Then
            intJ = 2
        Else
            intJ = 1
        End If

        Call GetAite(intMotoBuzaiID, intJ, i, j, strAiteKigou, 0)

        '相手が空なら
        '吹き出し３方、４方、側面、分岐
        If strAiteKigou = "P" Or strAiteKigou = "p" Or strAiteKigou = "L" Then
            '分岐接続または側面接続の床貫通
            intConnRow = frmMain.flexConn.FindRow(CStr(i), 1, 1, False, True, False)
            ' When the far end's partner is P, p or L, column 1 of flexConn is searched for that
            ' partner. Only a 床貫通 (floor penetration) entry in column 5 adds its Dlen and Dpos and
            ' ends the call. Otherwise the code carries on with the near end.
            intI = 0
            If intConnRow <> -1 Then
                '床貫通の場合
                If Trim(frmMain.flexConn.Item(intConnRow, 5)) = "床貫通" Then
                    intI = 1
                Else
                    intI = 0
                End If
            End If

            If intI = 1 Then
                '床貫通の場合
                sngDlen = CSngSafty(frmMain.flexConn.Item(intConnRow, ConnIndex.Dlen))
                intDpos1 = CIntSafty(frmMain.flexConn.Item(intConnRow, ConnIndex.Dpos))

                sngLen = sngLen + sngDlen
                intDpos = intDpos + intDpos1

                Exit Sub
            End If
        End If

        '相手がA,G,H,E,F,P,L,a以外なら。Ｃ、Ｄ、Ｆ、ｃ、ｄ

        If strKigou = "A" Or strKigou = "G" Or strKigou = "H" Or strKigou = "a" Then
        ElseIf strKigou = "E" Or strKigou = "F" Then
            'ENDは飛ばす
            GoTo NextLabel
        ElseIf strKigou <> "P" And strKigou <> "p" And strKigou <> "L" Then
            ' A, G, H and a fall through, E and F jump to the label, and P, p and L continue. Any
            ' other symbol, including an empty one, returns only the member's own offset.
            Exit Sub
        End If

NextLabel:

        ' Each pass handles one P, p or L neighbour. It adds that connection's offset plus the
        ' next member's offset minus its fixed length, then moves to that member's other end. The
        ' loop ends only through Exit Sub.
        If strKigou = "P" Or strKigou = "p" Or strKigou = "L" Then
            Do
                '分岐接続または側面接続の床貫通
                intConnRow = frmMain.flexConn.FindRow(CStr(intAiteBuzaiID), 1, 0, False, True, False)
                ' Column 0 is tried before column 1. A floor penetration found in either column
                ' stops the walk with the totals gathered so far.
                intFlg = 0
                If intConnRow <> -1 Then
                    '床貫通の場合
                    If Trim(frmMain.flexConn.Item(intConnRow, 5)) = "床貫通" Then
                        intFlg = 1
                    Else
                        intFlg = 0
                    End If
                Else
                    intConnRow = frmMain.flexConn.FindRow(CStr(intAiteBuzaiID), 1, 1, False, True, False)
                    If intConnRow <> -1 Then
                        If Trim(frmMain.flexConn.Item(intConnRow, 5)) = "床貫通" Then
                            intFlg = 1
                        Else
                            intFlg = 0
                        End If
                    End If
                End If

                If intFlg = 1 Then
                    '床貫通の場合
                    Exit Sub
                End If

                ' If neither column holds the partner ID, the walk stops here.
                If intConnRow = -1 Then
                    intConnRow = frmMain.flexConn.FindRow(CStr(intAiteBuzaiID), 1, 1, False, True, False)
                End If

                If intConnRow = -1 Then
                    Exit Sub
                End If

                sngDlen = CSngSafty(frmMain.flexConn.Item(intConnRow, ConnIndex.Dlen))
                intDpos1 = CIntSafty(frmMain.flexConn.Item(intConnRow, ConnIndex.Dpos))

                ' For L, the next member comes from flexPoint. The scan starts at the first row
                ' whose column 0 is the partner ID and takes the first row from there whose column
                ' 1 matches the partner sub number. Columns 7, 8 and 9 give the next ID, sub
                ' number and symbol. If there is no start row, the start becomes Rows.Count, the
                ' scan is empty and the partner stays unchanged.
                If strKigou = "L" Then
                    '分岐は相手までの距離
                    intPointRow = frmMain.flexPoint.FindRow(CStr(intAiteBuzaiID), 1, 0, False, True, False)
                    If intPointRow = -1 Then intPointRow = frmMain.flexPoint.Rows.Count
                    For intK = intPointRow To frmMain.flexPoint.Rows.Count - 1
                        If intAiteSubNo = frmMain.flexPoint.Item(intK, 1) Then
                            intAiteBuzaiID = frmMain.flexPoint.Item(intK, 7)
                            intAiteSubNo = frmMain.flexPoint.Item(intK, 8)
                            '相手の記号
                            strKigou = frmMain.flexPoint.Item(intK, 9)
                            Exit For
                        End If
                    Next
                Else
                    '吹き出し口は相手の部材ID
                    For intConnRow = 1 To frmMain.flexConn.Rows.Count - 1
                        ' For P and p, the first flexConn row holding the partner ID in column 0
                        ' or 1 yields the ID in the other column. Sub number 1 of that member is
                        ' then looked up in flexPoint the same way as for L.
                        If frmMain.flexConn.Item(intConnRow, 0) = intAiteBuzaiID Then
                            intAiteBuzaiID = frmMain.flexConn.Item(intConnRow, 1)
                            Exit For
                        ElseIf frmMain.flexConn.Item(intConnRow, 1) = intAiteBuzaiID Then
                            intAiteBuzaiID = frmMain.flexConn.Item(intConnRow, 0)
                            Exit For
                        End If
                    Next
                    intAiteSubNo = 1
                    intPointRow = frmMain.flexPoint.FindRow(CStr(intAiteBuzaiID), 1, 0, False, True, False)
                    If intPointRow = -1 Then intPointRow = frmMain.flexPoint.Rows.Count
                    For intK = intPointRow To frmMain.flexPoint.Rows.Count - 1
                        If intAiteSubNo = frmMain.flexPoint.Item(intK, 1) Then
                            intAiteBuzaiID = frmMain.flexPoint.Item(intK, 7)
                            intAiteSubNo = frmMain.flexPoint.Item(intK, 8)
                            '相手の記号
                            strKigou = frmMain.flexPoint.Item(intK, 9)

                            Exit For
                        End If
                    Next

                End If

                ' The reached member's own offset is read from the same columns that intSw chose
                ' for the start member.
                intBuzaiRow = frmMain.flexBuzai.FindRow(CStr(intAiteBuzaiID), 1, 2, False, True, False)
                If intBuzaiRow <> -1 Then
                    '本体がある
                    '本体があるためオフセットあり
                    If intSw = 1 Then
                        sngLenZ = CSngSafty(frmMain.flexBuzai.Item(intBuzaiRow, BuzaiIndex.DlenZ))
                        intDposZ = CIntSafty(frmMain.flexBuzai.Item(intBuzaiRow, BuzaiIndex.DposZ))


                    Else
                        sngLenZ = CSngSafty(frmMain.flexBuzai.Item(intBuzaiRow, BuzaiIndex.Dlen))
                        intDposZ = CIntSafty(frmMain.flexBuzai.Item(intBuzaiRow, BuzaiIndex.Dpos))


                    End If

                End If

                '中間継手定尺を取得
                intApex1 = 0
                sngTeiLen = 0
                strTemp = ""
                intApex2 = 0

                If intBuzaiRow <> -1 Then
                    strTemp = Trim(frmMain.flexBuzai.Item(intBuzaiRow, 15))
                    intApex2 = CIntSafty(frmMain.flexBuzai.Item(intBuzaiRow, BuzaiIndex.Dsize))
                    ' getDuctMethod receives the member's column 15 value and its Dsize and
                    ' returns through sngTeiLen the fixed length subtracted below. A member
                    ' without a row subtracts nothing, because sngTeiLen was reset to 0.
                    Call getDuctMethod(strTemp, intApex2, intApex1, sngTeiLen)
                End If

                ' Example: running total 100, connection Dlen 50, member offset 300 and fixed
                ' length 200 give 100 + 50 + 300 - 200 = 250. Positions are added without any
                ' subtraction.
                sngLen = sngLen + sngDlen + sngLenZ - sngTeiLen              'シフト(オフセット・定尺分同じ方向と取らなくてはいけないから)
                intDpos = intDpos + intDpos1 + intDposZ    '同上


                ' The reached member becomes the new start, and its opposite end (sub 1 becomes 2,
                ' otherwise 1) is used so the walk moves away from the joint it came through.
                intMotoBuzaiID = intAiteBuzaiID
                If intAiteSubNo = 1 Then
                    intMotoSubNo = 2
                Else
                    intMotoSubNo = 1
                End If

                Call GetAite(intMotoBuzaiID, intMotoSubNo, intAiteBuzaiID, intAiteSubNo, strKigou, 0)

                If strKigou = "A" Or strKigou = "G" Or strKigou = "H" Or strKigou = "a" Then
                    '本体があるためオフセットあり
                    intConnRow = frmMain.flexConn.FindRow(CStr(intAiteBuzaiID), 1, 0, False, True, False)
                    ' An A, G, H or a neighbour ends the chain: its connection offset is added,
                    ' with a Dpos of -1 counted as 0. A P, p or L neighbour repeats the loop, and
                    ' any other symbol stops it.
                    If intConnRow = -1 Then
                        intConnRow = frmMain.flexConn.FindRow(CStr(intAiteBuzaiID), 1, 1, False, True, False)
                    End If
                    If intConnRow = -1 Then
                        Exit Sub
                    End If

                    sngDlen = CSngSafty(frmMain.flexConn.Item(intConnRow, ConnIndex.Dlen))
                    intDpos1 = CIntSafty(frmMain.flexConn.Item(intConnRow, ConnIndex.Dpos))
                    If intDpos1 = -1 Then
                        intDpos1 = 0
                    End If

                    sngLen = sngLen + sngDlen
                    intDpos = intDpos + intDpos1

                    Exit Sub
                Else
                    If strKigou <> "P" And strKigou <> "p" And strKigou <> "L" Then
                        Exit Sub
                    End If
                End If
            Loop
        End If

        ' Only A, G, H, a, E or F reach this point, because the loop above leaves only through
        ' Exit Sub. The partner's connection row is searched in column 0 first, then column 1.
        intConnRow = frmMain.flexConn.FindRow(CStr(intAiteBuzaiID), 1, 0, False, True, False)
        If intConnRow = -1 Then
            intConnRow = frmMain.flexConn.FindRow(CStr(intAiteBuzaiID), 1, 1, False, True, False)
        End If

        If intConnRow = -1 Then
            Exit Sub
        Else
            ' Since the symbol is always one of these here, the partner must also have a flexBuzai
            ' row with a nonzero Dp1, or the connection offset is not added.
            If strKigou = "A" Or strKigou = "G" Or strKigou = "H" Or strKigou = "E" Or strKigou = "F" Or strKigou = "a" Then

                intBuzaiRow = frmMain.flexBuzai.FindRow(CStr(intAiteBuzaiID), 1, 2, False, True, False)
                If intBuzaiRow = -1 Then
                    Exit Sub
                End If
                If CIntSafty(frmMain.flexBuzai.Item(intBuzaiRow, BuzaiIndex.Dp1)) = 0 Then
                    Exit Sub
                End If
            End If

            sngDlen = CSngSafty(frmMain.flexConn.Item(intConnRow, ConnIndex.Dlen))
            intDpos1 = CIntSafty(frmMain.flexConn.Item(intConnRow, ConnIndex.Dpos))

            ' For E and F (single end), a Dpos of -1 is kept as it is; for the others it counts as
            ' 0. Example: intDpos 10 with -1 gives 9 for E but 10 for A.
            If strKigou = "E" Or strKigou = "F" Then
                '片端末
            Else
                If intDpos1 = -1 Then
                    intDpos1 = 0
                End If
            End If

            sngLen = sngLen + sngDlen              'シフト(オフセット・定尺分同じ方向と取らなくてはいけないから)
            intDpos = intDpos + intDpos1    '同上

            'ダクトはflemngは取らない。後から追加

            '2018/03/26
            Select Case strSupply
                ' For the listed supply codes, sngLen is rounded up to a whole number: 123.4
                ' becomes 124 and 123 stays 123. A value of -2.3 becomes -2, because Int rounds
                ' toward negative infinity and the fraction 0.7 is positive. Other codes keep the
                ' fraction.
                Case "N0", "N1", "N2", "S0", "S1", "N5", "N6", "N7", "N8", "N9", "N10", "N11", "N12", "N13", "N14", "N15", _
                     "S2", "S3", "S4", "S5", "S6", "S7", "S8", "S9", "S10", "S11", "S12", "S13", "S14", "S15", _
                     "N16", "N17", "N18", "N19", "N20", "N21", "N22", "N23", "N24", "N25", "N26", "N27", "N28", "N29", _
                     "N30", "N31", "N32", "N33", "N34", "N35", "N36", "N37", "N38", "N39", "N40", "N41", "N42", "N43", "N44", _
                     "N45", "N46", "N47", "N48", "N49", "N50", "S16", "S17", "S18", "S19", "S20", "S21", "S22", "S23", _
                     "S24", "S25", "S26", "S27", "S28", "S29", "S30"

                    '2018/2/11,2/8,2/6 小数点以下があれば切り上げ
                    If sngLen - Int(sngLen) > 0 Then
                        sngLen = Int(sngLen) + 1
                    Else
                        sngLen = Int(sngLen)
                    End If
                Case Else
            End Select
        End If

    End Sub


End Module
