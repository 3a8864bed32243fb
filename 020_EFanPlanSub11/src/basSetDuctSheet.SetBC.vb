' Builds duct-route columns in the flexRA1 grid and adjusts grille offsets in the database. SetBC
' works on one triple of columns at a given row: connector number, RectD value and kind string. It
' can split the triple into one copy per branch returned by GetBungiCnt. It then follows each
' copied triple connector by connector through GetAite, adding a row per step until the header
' cell of the kind column is set to "E". chkGrilDataConv reloads the member, point and connection
' grids, writes the Dpos from GetGrille_Dpos into tblConnD for grille-type members, and subtracts
' it from the linked member's Dpos and DposZ in tblBuzaiD.
Partial Module basSetDuctSheet
    ''' <summary>
    ''' intSw = 0 splits the triple and then traces the copies; intSw = 1 skips the split and traces
    ''' only the triple at intCol, once. intRow is the row holding the key connector, and rows above
    ''' it are copied unchanged into each new triple.
    ''' </summary>
    Private Sub SetBC(ByVal intRow As Short, ByVal intCol As Short, ByVal intSw As Short)
        Dim intBCnt As Short = 0
        Dim intConnCnt As Short = 0
        Dim intRectD As Short = 0
        Dim RowIdxP As Short = 0
        Dim ColIdxP1 As Short = 0
        Dim ColIdxP2 As Short = 0
        Dim arrbc(10) As Short
        Dim strConn As String = ""
        Dim i As Short = 0, ColIdxC As Short = 0, j As Short = 0
        Dim s As String = ""
        Dim intAiteConn As Short = 0, intAiteRectD As Short = 0
        Dim strAiteKind As String = ""
        Dim TFlg As Short = 0
        Dim CrossFlg As String
        Dim intCopyCnt As Short

        RowIdxP = intCol           '計算済みデータ列目 
        ColIdxP1 = intCol + 1      'キーとなるコネクター番号対象列目1
        ColIdxP2 = intCol + 2      'キーとなるコネクター番号対象列目2 

        intBCnt = 0
        'キーとなる2部材コネクター番号
        intConnCnt = frmMain.flexRA1.Item(intRow, RowIdxP)
        intRectD = frmMain.flexRA1.Item(intRow, ColIdxP1)

        ' arrbc receives one RectD per branch: arrbc(0) stays on the original triple and arrbc(i)
        ' goes to the i-th copy.
        intBCnt = GetBungiCnt(intConnCnt, arrbc)
        ' A T kind with only one branch is counted as two, so a second triple is still made; TFlg
        ' marks this case so the copy is filled from arrbc(0) instead of arrbc(1).
        If AnsiLeftB(frmMain.flexRA1.Item(intRow, ColIdxP2), 1) = "T" Then
            If intBCnt = 1 Then
                intBCnt = intBCnt + 1
                TFlg = 1
            End If
        End If
        strConn = frmMain.flexRA1.Item(intRow, ColIdxP2)
        ' With intSw = 0, a kind of two or more bytes ends the call, for example one already
        ' numbered by this split, so a row is not split twice.
        If AnsiLenB(frmMain.flexRA1.Item(intRow, ColIdxP2)) >= 2 And intSw = 0 Then
            Exit Sub
        End If

        If intSw = 1 Then
        Else
            ' Each extra branch gets three new columns at intCol + 3*i, right after the previous
            ' triple. Example: intBCnt = 3 with kind X gives triples at intCol, intCol+3 and
            ' intCol+6 with kinds X1, X2 and X3 on row intRow; & binds looser than +, so i + 1 is
            ' added first.
            For i = 1 To intBCnt - 1            '抜ける空間の数だけループ
                ColIdxC = intCol + 3 * i        'コピー列数計算
                frmMain.flexRA1.Cols.Insert(ColIdxC)        '列追加
                frmMain.flexRA1.Cols.Insert(ColIdxC)        '列追加
                frmMain.flexRA1.Cols.Insert(ColIdxC)        '列追加

                ' Rows before intRow are copied as they are; only row intRow differs, taking its
                ' own branch RectD and a numbered kind.
                For j = 1 To intRow
                    If j < intRow Then
                        frmMain.flexRA1.Item(j, ColIdxC) = frmMain.flexRA1.Item(j, intCol)  'データコピー
                        frmMain.flexRA1.Item(j, ColIdxC + 1) = frmMain.flexRA1.Item(j, intCol + 1)
                        frmMain.flexRA1.Item(j, ColIdxC + 2) = frmMain.flexRA1.Item(j, intCol + 2)
                    ElseIf j = intRow Then
                        frmMain.flexRA1.Item(j, ColIdxC) = frmMain.flexRA1.Item(j, intCol)  'データコピー
                        frmMain.flexRA1.Item(j, ColIdxC + 1) = arrbc(i)
                        frmMain.flexRA1.Item(j, ColIdxC + 2) = frmMain.flexRA1.Item(j, intCol + 2) & i + 1
                        If TFlg = 1 Then        'T隅防火ダンパ複数の場合、先頭項目で補う
                            frmMain.flexRA1.Item(j, ColIdxC) = frmMain.flexRA1.Item(j, intCol)  'データコピー
                            frmMain.flexRA1.Item(j, ColIdxC + 1) = arrbc(0)
                            frmMain.flexRA1.Item(j, ColIdxC + 2) = frmMain.flexRA1.Item(j, intCol + 2) & i + 1
                            frmMain.flexRA1.Item(j, ColIdxC + 1 - 3) = 2
                        End If
                    End If
                Next j
            Next i
            ' The original triple keeps the first branch and gets suffix 1, and the header cell of
            ' its kind column records the branch count.
            frmMain.flexRA1.Item(intRow, ColIdxP1) = arrbc(0)
            frmMain.flexRA1.Item(intRow, intCol + 2) = frmMain.flexRA1.Item(intRow, intCol + 2) & 1
            frmMain.flexRA1.Item(0, intCol + 2) = intBCnt
        End If
        '次のコネクタを求める
        CrossFlg = ""
        intCopyCnt = 0              'カウンター初期化：コピー列数カウンタ
        Dim intRowB As Short = intRow

        ' With intSw = 1 the count is forced to 2 so the loop below runs exactly once, on the
        ' triple at intCol, and the sub returns after it.
        If intSw = 1 Then intBCnt = 2
        ' With intSw = 0 only the added triples (intCol+3 onward) are traced, and each trace
        ' restarts at the saved key row intRowB.
        For intCopyCnt = 1 To intBCnt - 1    'コピー列数分ループ
            intRow = intRowB
            If intSw = 1 Then
                ColIdxC = intCol
                RowIdxP = ColIdxC
                ColIdxP1 = ColIdxC + 1
                ColIdxP2 = ColIdxC + 2
            Else
                ColIdxC = intCol + 3 * intCopyCnt
                RowIdxP = ColIdxC
                ColIdxP1 = ColIdxC + 1
                ColIdxP2 = ColIdxC + 2
            End If
            ' Row 0 of the kind column serves as the stop flag: it is cleared here and set to E
            ' when the trace reaches an end, which ends the Do loop.
            frmMain.flexRA1.Item(0, ColIdxP2) = ""      '次のコネクタ番号
            Do Until CStr(frmMain.flexRA1.Item(0, ColIdxP2)) = "E" '連続空間部材が終了するまでループ 
                intConnCnt = frmMain.flexRA1.Item(intRow, RowIdxP)     '該当するコネクターNoを取得
                intRectD = frmMain.flexRA1.Item(intRow, ColIdxP1)
                s = frmMain.flexRA1.Item(intRow, ColIdxP2)        'この時点での該当する2部材コネクター番号
                ' Cleared before each GetAite call so the tests below never act on values left
                ' from the previous step.
                intAiteConn = 0
                intAiteRectD = 0
                strAiteKind = ""

                GetAite(intConnCnt, intRectD, intAiteConn, intAiteRectD, strAiteKind, 1) '対コネクター取得
                ' 9999 or 0 means no counterpart connector, so the next step depends on the first
                ' character of the current kind s.
                If intAiteConn = 9999 Or intAiteConn = 0 Then       '対が空間の場合
                    CrossFlg = AnsiLeftB(s, 1)
                    ' For B, C or c the trace ends only when GetAite reports kind Z.
                    If CrossFlg = "B" Or AnsiLeftB(CrossFlg, 1) = "C" Or AnsiLeftB(CrossFlg, 1) = "c" Then     'クロス部材の場合
                        If strAiteKind = "Z" Then
                            intAiteRectD = 1
                            frmMain.flexRA1.Item(0, ColIdxP2) = "E"     '次のコネクタ番号
                        End If
                    ElseIf AnsiLeftB(CrossFlg, 1) = "T" Then    'T隅部材の場合、ロストを作成
                        ' A T kind ends the trace with a closing row: connector 9999, the RectD
                        ' from GetAite and kind Yt.
                        frmMain.flexRA1.Rows.Count = frmMain.flexRA1.Rows.Count + 1
                        intRow = intRow + 1
                        frmMain.flexRA1.Item(intRow, RowIdxP) = 9999
                        frmMain.flexRA1.Item(intRow, ColIdxP1) = intAiteRectD
                        frmMain.flexRA1.Item(intRow, ColIdxP2) = "Yt"
                        intAiteRectD = 1
                        frmMain.flexRA1.Item(0, ColIdxP2) = "E"     '次のコネクタ番号
                    ElseIf CrossFlg = "P" Or CrossFlg = "p" Or CrossFlg = "L" Then        'クロス部材の場合
                        Dim k As Short = 0
                        ' Looks through flexConn for a row that holds intConnCnt in either of its
                        ' first two columns and takes the other column as the next connector k.
                        ' The first row with a nonzero k is used. If none is found, k stays 0 and
                        ' the trace ends.
                        For i = 1 To frmMain.flexConn.Rows.Count - 1
                            If frmMain.flexConn.Item(i, 0) = intConnCnt Then 'コネクターNo(1)が一致したら
                                k = frmMain.flexConn.Item(i, 1)
                            End If
                            If frmMain.flexConn.Item(i, 1) = intConnCnt Then 'コネクターNo(1)が一致したら
                                k = frmMain.flexConn.Item(i, 0)
                            End If
                            If k <> 0 Then
                                intAiteConn = 0
                                intAiteRectD = 0
                                strAiteKind = ""
                                intConnCnt = k
                                intRectD = 1
                                ' The linked connector is looked up with RectD 1, and a current
                                ' kind of exactly P, p or L is relabelled RT before the next row
                                ' is appended.
                                GetAite(intConnCnt, intRectD, intAiteConn, intAiteRectD, strAiteKind, 1) '対コネクター取得
                                If frmMain.flexRA1.Item(intRow, ColIdxP2) = "P" Or frmMain.flexRA1.Item(intRow, ColIdxP2) = "p" Or frmMain.flexRA1.Item(intRow, ColIdxP2) = "L" Then
                                    frmMain.flexRA1.Item(intRow, ColIdxP2) = "RT"
                                End If
                                frmMain.flexRA1.Rows.Count = frmMain.flexRA1.Rows.Count + 1
                                intRow = intRow + 1
                                frmMain.flexRA1.Item(intRow, RowIdxP) = intAiteConn
                                frmMain.flexRA1.Item(intRow, ColIdxP1) = intAiteRectD
                                frmMain.flexRA1.Item(intRow, ColIdxP2) = strAiteKind
                                ' These kinds are end members; any other kind keeps the trace
                                ' going from the newly added row.
                                If strAiteKind = "H" Or strAiteKind = "A" Or strAiteKind = "a" Or strAiteKind = "E" Or strAiteKind = "F" Or strAiteKind = "X" Or strAiteKind = "Y" Or strAiteKind = "h" Or strAiteKind = "G" Or strAiteKind = "D" Then
                                    intAiteRectD = 1
                                    frmMain.flexRA1.Item(0, ColIdxP2) = "E"     '次のコネクタ番号
                                End If
                                Exit For
                            End If
                        Next
                        If k = 0 Then frmMain.flexRA1.Item(0, ColIdxP2) = "E"
                    Else
                        frmMain.flexRA1.Item(0, ColIdxP2) = "E"     '次のコネクタ番号
                    End If
                Else
                    ' A real counterpart is appended as the next row, and the loop continues from
                    ' it unless its kind is one of the end kinds.
                    frmMain.flexRA1.Rows.Count = frmMain.flexRA1.Rows.Count + 1
                    intRow = intRow + 1
                    frmMain.flexRA1.Item(intRow, RowIdxP) = intAiteConn
                    frmMain.flexRA1.Item(intRow, ColIdxP1) = intAiteRectD
                    frmMain.flexRA1.Item(intRow, ColIdxP2) = strAiteKind
                    If strAiteKind = "H" Or strAiteKind = "A" Or strAiteKind = "a" Or strAiteKind = "E" Or strAiteKind = "F" Or strAiteKind = "X" Or strAiteKind = "Y" Or strAiteKind = "h" Or strAiteKind = "G" Or strAiteKind = "D" Then
                        intAiteRectD = 1
                        frmMain.flexRA1.Item(0, ColIdxP2) = "E"     '次のコネクタ番号
                    End If
                End If
            Loop
            If intSw = 1 Then Exit Sub
        Next intCopyCnt
    End Sub

    ''' <summary>
    ''' Reloads flexBuzai, flexPoint and flexConn first, because the pass below reads columns of
    ''' these grids by fixed index.
    ''' </summary>
    Public Sub chkGrilDataConv()
        Dim intBID As Integer = 0
        Dim intConnID As Integer = 0
        Dim intPointID As Integer = 0
        Dim shtErr As Short = 0
        Dim intRow As Short = 0
        Dim strGType As String = ""
        Dim strGTypeT As String = ""
        Dim intType As Short = 0
        Dim intRowC As Short = 0
        Dim shtDposT As Short = 0
        Dim intRowP As Short = 0
        Dim shtSetB As Short = 0
        Dim shtSetD As Short = 0
        Dim shtDposZ As Short = 0
        Dim strTable As String

        '=================
        '部材データ読込
        '=================
        ReadBuzaiData(frmMain.flexBuzai)
        '=================
        'ポイントデータ読込
        '=================
        ReadPointData(frmMain.flexPoint)
        '===================
        '部材接続データ読込
        '===================
        ReadConnData(frmMain.flexConn)
        ' A row count of 1 is the header row alone, so there are no members to process.
        If frmMain.flexBuzai.Rows.Count = 1 Then
            Return
        End If

        strTable = "tblConnD"
        For intRow = 1 To frmMain.flexBuzai.Rows.Count - 1
            strGType = frmMain.flexBuzai.Item(intRow, 4)
            ' Only member kinds A, H, G and a with type code 1, 3 or 4 in column 16 are handled.
            ' Column 2 is the member ID and column 3 the type text passed to GetGrille_Dpos.
            If strGType = "A" Or strGType = "H" Or strGType = "G" Or strGType = "a" Then
                intBID = frmMain.flexBuzai.Item(intRow, 2)
                strGTypeT = frmMain.flexBuzai.Item(intRow, 3)
                intType = CIntSafty(frmMain.flexBuzai.Item(intRow, 16))
                Select Case intType
                    Case 1, 3, 4
                        ' Searches flexConn for the member ID from row 1 in column 0; a result of
                        ' 0 or less means no connection, and the member is skipped.
                        intRowC = frmMain.flexConn.FindRow(intBID, 1, 0, False, True, False)     '該当ID検索
                        If intRowC > 0 Then
                            shtErr = CIntSafty(frmMain.flexConn.Item(intRowC, 4))
                            If shtErr = 0 Then
                                '不明ディフューザーなら-1
                                shtDposT = GetGrille_Dpos(strGTypeT, intBID, intType, 0, "", 0)
                                intConnID = CIntSafty(frmMain.flexConn.Item(intRowC, 1))
                                ' A result of 0 or less is written as -1 on the connection row
                                ' between this member and intConnID, and no linked member is
                                ' adjusted.
                                If shtDposT <= 0 Then
                                    gcmd.CommandText = "UPDATE tblConnD SET Dpos=-1 WHERE BuzaiID_1=" & intBID & " AND BuzaiID_2=" & intConnID
                                    gcmd.ExecuteNonQuery()
                                Else
                                    gcmd.CommandText = "UPDATE tblConnD SET Dpos=" & shtDposT & " WHERE BuzaiID_1=" & intBID & " AND BuzaiID_2=" & intConnID
                                    gcmd.ExecuteNonQuery()
                                    ' For a positive Dpos, column 7 of the member's point row
                                    ' holds another member ID. That member's row is found by
                                    ' column 2 of flexBuzai, and its Dpos (column 10) and DposZ
                                    ' (column 18) are each reduced by the grille Dpos.
                                    intRowP = frmMain.flexPoint.FindRow(intBID, 1, 0, False, True, False)
                                    If intRowP > 0 Then
                                        intPointID = frmMain.flexPoint.Item(intRowP, 7)
                                        shtSetB = frmMain.flexBuzai.FindRow(intPointID, 1, 2, False, True, False)
                                        If shtSetB > 0 Then
                                            shtSetD = CIntSafty(frmMain.flexBuzai.Item(shtSetB, 10))
                                            shtDposZ = CIntSafty(frmMain.flexBuzai.Item(shtSetB, 18))
                                            ' Each value is reduced only if it is not below the
                                            ' grille Dpos, so neither goes negative. Example:
                                            ' shtDposT 50 with shtSetD 300 and shtDposZ 30 writes
                                            ' Dpos 250 and DposZ 30.
                                            If shtDposZ >= shtDposT Then
                                                shtDposZ = shtDposZ - shtDposT
                                            End If
                                            If shtSetD >= shtDposT Then
                                                shtSetD = shtSetD - shtDposT
                                            End If
                                            gcmd.CommandText = "UPDATE tblBuzaiD SET Dpos=" & shtSetD & " , DposZ=" & shtDposZ & " WHERE BuzaiID=" & intPointID
                                            gcmd.ExecuteNonQuery()
                                        End If
                                    End If
                                End If
                            End If
                        End If
                End Select

            End If
        Next intRow
    End Sub
End Module
