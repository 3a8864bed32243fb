' Deletes the selected drawing symbols from the shared mcolZukeis collection, purges the rows tied
' to each symbol's code from the grids on frmMain, and then redraws the lead control of the
' current tab. Each symbol's comma-separated strStrings supplies the codes used for matching:
' chiefly field 6, and also field 5 for D, V and v symbols. An outer loop repeats the deletion
' pass. After the first P symbol is deleted, each pass removes one flexConn row that names its
' code and selects the type 34 or 35 symbol at the other end, so linked symbols are deleted in
' later passes. Follow-up sweeps remove dependent symbols, and range mode 1 ends by clearing the
' remaining selection. Option Strict Off lets string fields be assigned straight to Short
' variables, which converts them at run time.
Option Strict Off
Option Explicit On

Imports AxTalsaZa
Imports c1.win.c1Flexgrid
Imports Microsoft.VisualBasic.DateAndTime
Imports Microsoft.VisualBasic.FileIO.FileSystem

Partial Module basZumen

    '''=========================================================
    '''<summary>シンボル削除</summary>
    '''=========================================================
    Public Sub DeleteZukei()
        Dim strEL As String
        Dim strAnser() As String
        Dim strELs() As String
        Dim strBase As String
        Dim strMsg As String
        ' Despite its prefix this is a Short. It is reused as the current code: most steps
        ' overwrite it, and the type 43 sweep after the symbol loop compares against whatever
        ' value it last held.
        Dim lngBuzaiCodeQHI24 As Short
        Dim SystemBuzaiCode As Short
        ' intPoint and intStep are set once per call, before the outer loop. intStep therefore
        ' latches after the first P or p symbol, and later P symbols in any pass do not replace
        ' intPoint.
        Dim intPoint As Short
        Dim intStep As Short
        ' intKMotoCode keeps the last E or F code found in flexBuzai. intKMotoStep = 1 makes the
        ' sweep after the outer loop delete hood symbols of type 29, 30 or 12 whose field 6 equals
        ' that code.
        Dim intKMotoCode As Short
        Dim intKMotoStep As Short
        Dim intCalcRow As Short
        Dim intOp As Short
        Dim intConnRow As Short
        Dim intZRow As Short
        Dim intQhiEchFlg As Short
        Dim intARow As Short
        Dim intBRow As Short
        Dim lngAgBuzaiCode As Short
        Dim intPacARow As Short
        Dim intPacBRow As Short
        Dim intPacConnCode As Short
        Dim lngKizuAgBuzaiCode As Short
        Dim lngKizuVsBuzaiCode As Short
        Dim objZukei As Zukei
        Dim objPac As Zukei
        Dim objSel As Zukei
        Dim TCntr As Short
        Dim i As Short
        Dim j As Short

        strBase = ""
        intPoint = 0
        intStep = 0
        ReDim strAnser(-1)
        intKMotoCode = 0
        intKMotoStep = 0

        ' The With block only serves the ForceRepaint call at the end, on the lead control of the
        ' selected tab.
        TCntr = frmMain.TabControl.SelectedIndex
        With frmMain.leadMain(TCntr)
            Do
                ' The upper bound is read once when the loop starts, while removals shrink the
                ' collection. The guards below stop the index before it passes the current count.
                For i = 1 To mcolZukeis.Count
                    If mcintRangeMode = 1 Then
                        ' In range mode 1 the loop also stops when i reaches the current count, so
                        ' the item last in the collection at that moment is not examined.
                        If i >= mcolZukeis.Count Then Exit For
                    End If
                    If i > mcolZukeis.Count Then Exit For
                    objZukei = mcolZukeis.Item(i)
                    '---< 選択されているシンボルだったら >---
                    If objZukei.blnSelect = True Then
                        ' objSel remembers the symbol being deleted. The index check at the end of
                        ' this branch uses it to tell whether the slot at i now holds a different
                        ' item.
                        objSel = objZukei

                        If objZukei.intType = 27 Or objZukei.intType = 28 Or objZukei.intType = 42 Or objZukei.intType = 29 Or objZukei.intType = 30 Or objZukei.intType = 31 Or objZukei.intType = 32 Or objZukei.intType = 54 Or objZukei.intType = 48 Or objZukei.intType = 34 Or objZukei.intType = 35 Or objZukei.intType = 36 Or objZukei.intType = 37 Or objZukei.intType = 38 Or objZukei.intType = 39 Or objZukei.intType = 40 Or objZukei.intType = 41 Or objZukei.intType = 55 Or objZukei.intType = 56 Or objZukei.intType = 57 Or objZukei.intType = 58 Or objZukei.intType = 33 Or objZukei.intType = 49 Or objZukei.intType = 50 Or objZukei.intType = 51 Or objZukei.intType = 59 Or objZukei.intType = 60 Or objZukei.intType = 61 Or objZukei.intType = 63 Or objZukei.intType = 62 Then
                        ElseIf objZukei.intType = 43 And L_W.PhaseNo = 9 Then
                        End If

                        '------<< 起動装置の場合 >>------
                        Dim BuzaiJg As Short = 0
                        Dim intConnCode As Short = 0
                        Dim lngConnCode2 As Short = 0
                        Dim intBuzaiJ As Short = 0
                        Dim lngConnCodeK As Integer = 0

                        ' A, a, G and H symbols may be linked through flexConn, whose rows pair a
                        ' code in column 0 with one in column 1. lngValue7 tells which side this
                        ' symbol is on. The partner is resolved now because later steps delete the
                        ' rows this lookup needs.
                        If objZukei.strKigou = "A" Or objZukei.strKigou = "a" Or objZukei.strKigou = "G" Or objZukei.strKigou = "H" Then
                            BuzaiJg = objZukei.lngValue7
                            If BuzaiJg > 0 Then      '(1)A<<>>B, (2)従属<<接続口>>
                                ' SplitStringByDelimiter fills strAnser from strStrings, and its
                                ' result must exceed 5 before field 6 is read.
                                intOp = SplitStringByDelimiter(objZukei.strStrings, strAnser, ",")
                                If intOp > 5 Then              '(UPD)2017/03/31
                                    lngBuzaiCodeQHI24 = strAnser(6)
                                    ' For lngValue7 = 1, this symbol's code is the column 0 side,
                                    ' so the partner is read from column 1. For any other positive
                                    ' value the roles swap. If no row matches, the partner code
                                    ' stays 0.
                                    If BuzaiJg = 1 Then     '起動<<>>従属
                                        lngConnCode2 = lngBuzaiCodeQHI24
                                        intConnCode = frmMain.flexConn.FindRow(CStr(lngConnCode2), 1, 0, False, True, False)
                                        If intConnCode <> -1 Then
                                            intBuzaiJ = frmMain.flexConn(intConnCode, 1)
                                        End If
                                    Else    '従属<<>>起動
                                        intBuzaiJ = lngBuzaiCodeQHI24
                                        intConnCode = frmMain.flexConn.FindRow(CStr(intBuzaiJ), 1, 1, False, True, False)
                                        If intConnCode <> -1 Then
                                            lngConnCode2 = frmMain.flexConn(intConnCode, 0)
                                        End If
                                    End If

                                End If

                            End If

                            ' Regardless of lngValue7, field 6 is scaled by 1000 for the flexConn
                            ' lookup near the end of the branch. For example, 12 gives 12000,
                            ' while 1 gives 1000, which fails the test there and removes nothing.
                            lngConnCodeK = 0
                            intOp = SplitStringByDelimiter(objZukei.strStrings, strAnser, ",")
                            If intOp > 5 Then              '固有データがない?(始端・終端)
                                lngBuzaiCodeQHI24 = strAnser(6)
                                lngConnCodeK = lngBuzaiCodeQHI24 * 1000
                            End If


                        End If   '2016/11/02add

                        ' strBase only records that a selected symbol was reached; a non-empty
                        ' value turns on the dependent-symbol sweep after the loop. It is never
                        ' reset between passes.
                        strBase = objZukei.strStrings

                        ' For D, V and v symbols, field 5 is the system code and field 6 the
                        ' member code. When Get_KouseiPAC_Data sets PAC_Kousei.SW to 1, both are
                        ' replaced by the PAC main codes, and every later step for this symbol
                        ' uses the replaced values.
                        If (objZukei.strKigou = "D") Or (objZukei.strKigou = "V") Or (objZukei.strKigou = "v") Then
                            intOp = SplitStringByDelimiter(objZukei.strStrings, strAnser, ",")
                            SystemBuzaiCode = CIntSafty(strAnser(5))
                            lngBuzaiCodeQHI24 = CIntSafty(strAnser(6))
                            Call Get_KouseiPAC_Data(lngBuzaiCodeQHI24)
                            'アイテム追加のために、元の部材コードとシステム中の本ID、PACの本体部材ID、PACの本体ID
                            '部材リストHontID　＝　PACの本体部材ID）を見つける
                            If PAC_Kousei.SW = 1 Then
                                lngBuzaiCodeQHI24 = PAC_Kousei.HontBuzaiID   '先頭がPAC
                                SystemBuzaiCode = PAC_Kousei.HontID
                            End If

                            ' Only the first flexSystem row whose column 9 matches is removed. A
                            ' following row marked "*局所" in column 2 is removed first, because
                            ' removing row j first would move it up to j and RemoveItem(j + 1)
                            ' would hit the wrong row. The last-row test keeps j + 1 inside the
                            ' grid.
                            For j = 1 To frmMain.flexSystem.Rows.Count - 1
                                If frmMain.flexSystem(j, 9) = lngBuzaiCodeQHI24 Then
                                    If j <> frmMain.flexSystem.Rows.Count - 1 Then
                                        If frmMain.flexSystem(j + 1, 2) = "*局所" Then
                                            frmMain.flexSystem.RemoveItem(j + 1)
                                        End If
                                    End If
                                    frmMain.flexSystem.RemoveItem(j)

                                    Exit For
                                End If
                            Next

                            ' For the listed values of field 2, flexBuzai is searched for rows
                            ' whose column 1 holds the system code. The column 2 codes of its E or
                            ' F row and its R row are taken, with -1 meaning not found, and the
                            ' matching rows are removed below.
                            If CDbl(strAnser(2)) = 3 Or CDbl(strAnser(2)) = 4 Or CDbl(strAnser(2)) = 1 Or CDbl(strAnser(2)) = 24 Or CDbl(strAnser(2)) = 9 Or CDbl(strAnser(2)) = 23 Or CDbl(strAnser(2)) = 12 Or CDbl(strAnser(2)) = 14 Or CDbl(strAnser(2)) = 41 Or CDbl(strAnser(2)) = 92 Or CDbl(strAnser(2)) = 11 Or CDbl(strAnser(2)) = 15 Or CDbl(strAnser(2)) = 16 Or CDbl(strAnser(2)) = 120 Then   '3-レンジE,F
                                lngKizuAgBuzaiCode = -1
                                lngKizuVsBuzaiCode = -1

                                For j = 1 To frmMain.flexBuzai.Rows.Count - 1
                                    If frmMain.flexBuzai(j, 1) = SystemBuzaiCode Then           '引数と一致?
                                        'かつ「E」レコードか？
                                        If (frmMain.flexBuzai(j, 4) = "E") Or (frmMain.flexBuzai(j, 4) = "F") Then
                                            intKMotoCode = frmMain.flexBuzai(j, 2)
                                            lngKizuAgBuzaiCode = intKMotoCode
                                            intKMotoStep = 1
                                        End If

                                        If frmMain.flexBuzai(j, 4) = "R" Then
                                            lngKizuVsBuzaiCode = frmMain.flexBuzai(j, 2)

                                        End If

                                        ' The scan stops once both codes are positive. Until then,
                                        ' a later E or F row overwrites the code taken from an
                                        ' earlier one.
                                        If lngKizuAgBuzaiCode > 0 And lngKizuVsBuzaiCode > 0 Then
                                            Exit For
                                        End If
                                    End If
                                Next
                                '2016/11/08update
                                If lngKizuAgBuzaiCode > 0 Then
                                    'フード
                                    j = frmMain.flexBuzai.FindRow(CStr(lngKizuAgBuzaiCode), 1, 2, False, True, False)
                                    If j <> -1 Then
                                        frmMain.flexBuzai.RemoveItem(j)
                                    End If

                                    'ダクト
                                    If lngKizuVsBuzaiCode > 0 Then
                                        j = frmMain.flexBuzai.FindRow(CStr(lngKizuVsBuzaiCode), 1, 2, False, True, False)
                                        If j <> -1 Then
                                            frmMain.flexBuzai.RemoveItem(j)
                                        End If

                                    End If

                                    ' The flexPoint row is only looked up for the E or F code, and
                                    ' only when one was found.
                                    j = frmMain.flexPoint.FindRow(CStr(lngKizuAgBuzaiCode), 1, 0, False, True, False)  '2016/11/08add
                                    If j <> -1 Then
                                        frmMain.flexPoint.RemoveItem(j)
                                    End If


                                End If
                            End If

                        End If

                        'フード
                        If objZukei.intType = 30 Or objZukei.intType = 29 Or objZukei.intType = 12 Then  'イメージフードのみ
                            intOp = SplitStringByDelimiter(objZukei.strStrings, strAnser, ",")
                            If intOp >= 10 Then  'イメージフードのみ
                                ' A hood of type 29, 30 or 12 whose field 10 is 1 is not deleted.
                                ' The message is shown and Exit Sub leaves at once, so later
                                ' selected symbols stay, the mode reset and repaint at the end do
                                ' not run, and grid rows already removed earlier in this call stay
                                ' removed.
                                If CIntSafty(strAnser(10)) = 1 Then    'Qhi新規の場合-4/20add

                                    '新規フード自動配置の場合で「換気機器の情報Window」内フード関係情報と「部材配置情報」のフード部材コード照合用
                                    'システムの最初のイメージシンボルのみIpnet部材コード書き換え
                                    intZRow = 0
                                    intQhiEchFlg = 0
                                    ' Only type 12 chooses the message by lookup. Types 29 and 30
                                    ' keep the flag at 0 and always get the longer message.
                                    If objZukei.intType = 12 Then
                                        lngBuzaiCodeQHI24 = strAnser(6)
                                        ' The decrement only matters if no D or V row is found
                                        ' below. For example, field 6 = 40 then looks up 39 in
                                        ' flexSystem; otherwise the code is replaced by that row's
                                        ' BuzaiID.
                                        lngBuzaiCodeQHI24 = lngBuzaiCodeQHI24 - 1

                                        intARow = 0   'フードシンボルグループNoの部材ＩＰネット部材コード記録行
                                        intBRow = 0   'フードシンボルグループNoの部材ブレーク部材コード記録行
                                        lngAgBuzaiCode = 0

                                        'フードシンボル
                                        intARow = frmMain.flexBuzai.FindRow(strAnser(6), 1, 2, False, True, False)   'その引き数と一致した行数を求める
                                        If intARow <> -1 Then
                                            lngAgBuzaiCode = CIntSafty(frmMain.flexBuzai(intARow, BuzaiIndex.HontID))
                                            'ダクトシンボル
                                            For intBRow = 1 To frmMain.flexBuzai.Rows.Count - 1
                                                ' The hood's HontID leads to the first row in the
                                                ' same group whose column 4 is D or V. That row's
                                                ' BuzaiID is the code searched for in flexSystem
                                                ' column 9.
                                                If frmMain.flexBuzai(intBRow, 1) = lngAgBuzaiCode Then        '引き続き、会社先頭部材コード検索
                                                    If (frmMain.flexBuzai(intBRow, 4) = "D") Or (frmMain.flexBuzai(intBRow, 4) = "V") Then
                                                        lngBuzaiCodeQHI24 = CIntSafty(frmMain.flexBuzai(intBRow, BuzaiIndex.BuzaiID))
                                                        Exit For
                                                    End If
                                                End If
                                            Next
                                        End If

                                        intZRow = frmMain.flexSystem.FindRow(CStr(lngBuzaiCodeQHI24), 1, 9, False, True, False)   'その引き数と一致した行数を求める
                                        If intZRow <> -1 Then
                                            ' Column 30 of the system row goes to IsQhi_Ten and,
                                            ' if that gives 0, to IsQhi_Duct. Only a result of 1
                                            ' selects the short message.
                                            intQhiEchFlg = basKikiFlg_N.IsQhi_Ten(frmMain.flexSystem(intZRow, 30))                    '貫通フード有り
                                            If intQhiEchFlg = 0 Then
                                                intQhiEchFlg = basKikiFlg_N.IsQhi_Duct(frmMain.flexSystem(intZRow, 30))                '長細ｼｽﾃﾑ
                                            End If
                                        End If
                                    End If
                                    If intQhiEchFlg = 1 Then
                                        strMsg = "このフードは 削除できません。"
                                    Else
                                        strMsg = "このフードは 削除できません。" + vbCrLf + "ファンの情報Windowで「未接続」をチェックして解除して下さい。"
                                    End If
                                    MsgBox(strMsg, MsgBoxStyle.Information, "シンボル削除")
                                    Exit Sub
                                End If
                            End If
                        End If

                        ' Symbols in group 8888 whose strStrings is empty or just ",," skip the
                        ' grid purge, since they carry no code. Unless they are type 44, they are
                        ' still removed from the collection below.
                        If (objZukei.strStrings = "" Or objZukei.strStrings = ",,") And objZukei.lngGroopNo = 8888 Then
                            '("P")の場合break-//FH
                        Else

                            '------<< シンボル分抽出 >>------
                            intOp = SplitStringByDelimiter(objZukei.strStrings, strAnser, ",")
                            ' Field 6 is the key for every grid purge below, compared against
                            ' whichever column each grid stores it in.
                            lngBuzaiCodeQHI24 = CIntSafty(strAnser(6))    '2016/05/02add

                            ' Only the first P or p symbol of the call is recorded. Its code
                            ' drives the flexConn chain that is followed after the symbol loop.
                            If objZukei.strKigou = "P" Or objZukei.strKigou = "p" Then
                                ' 2017/12/22 基準スラブ削除不可
                                If intStep = 0 Then
                                    ' 基準スラブP
                                    intPoint = CIntSafty(strAnser(6))
                                    intStep = 1
                                End If
                            End If

                            '部材リストからの削除
                            For j = frmMain.flexBuzai.Rows.Count - 1 To 1 Step -1
                                ' Each purge walks bottom-up so that RemoveItem never shifts an
                                ' unvisited row into the current index. Every matching row is
                                ' removed, unlike the single FindRow removals elsewhere in the
                                ' routine.
                                If frmMain.flexBuzai(j, 2) = lngBuzaiCodeQHI24 Then
                                    frmMain.flexBuzai.RemoveItem(j)
                                End If
                            Next j

                            '配管長さ部材コードの削除
                            For j = frmMain.flexBuzaiYuatu.Rows.Count - 1 To 1 Step -1
                                If frmMain.flexBuzaiYuatu(j, 1) = lngBuzaiCodeQHI24 Then
                                    frmMain.flexBuzaiYuatu.RemoveItem(j)
                                End If
                            Next j

                            ''ＡＣ代行シンボルの場合
                            For j = frmMain.flexBuzaiQhi24.Rows.Count - 1 To 1 Step -1
                                If frmMain.flexBuzaiQhi24(j, 1) = lngBuzaiCodeQHI24 Then
                                    frmMain.flexBuzaiQhi24.RemoveItem(j)
                                End If
                            Next j

                            For j = frmMain.flexBuzaiPAC.Rows.Count - 1 To 1 Step -1
                                If frmMain.flexBuzaiPAC(j, 1) = lngBuzaiCodeQHI24 Then
                                    frmMain.flexBuzaiPAC.RemoveItem(j)
                                End If
                            Next j

                            'VFA(基準点）
                            For j = frmMain.flexBuzaiVHS.Rows.Count - 1 To 1 Step -1
                                If frmMain.flexBuzaiVHS(j, 1) = lngBuzaiCodeQHI24 Then
                                    frmMain.flexBuzaiVHS.RemoveItem(j)
                                End If
                            Next j

                            'キッチン
                            For j = frmMain.flexBuzaiKitchen.Rows.Count - 1 To 1 Step -1
                                Debug.Print(frmMain.flexBuzaiKitchen(j, 1))
                                If frmMain.flexBuzaiKitchen(j, 1) = lngBuzaiCodeQHI24 Then
                                    frmMain.flexBuzaiKitchen.RemoveItem(j)
                                End If
                            Next j

                            'ポイントリストからの削除
                            For j = frmMain.flexPoint.Rows.Count - 1 To 1 Step -1
                                If frmMain.flexPoint(j, 0) = lngBuzaiCodeQHI24 Then
                                    frmMain.flexPoint.RemoveItem(j)
                                End If
                            Next

                            '--- 施工図PDF入力行 追加 START---
                            '旧設備システム番号からシンボルグループNO取得
                            For j = 1 To frmMain.flexPoint.Rows.Count - 1
                                ' flexPoint rows that refer to the code in column 7 are kept but
                                ' unlinked: columns 7 and 8 become 0 and column 9 becomes empty.
                                ' This walk can go top-down because no row is removed.
                                If frmMain.flexPoint(j, 7) = lngBuzaiCodeQHI24 Then
                                    frmMain.flexPoint(j, 7) = 0
                                    frmMain.flexPoint(j, 8) = 0
                                    frmMain.flexPoint(j, 9) = ""
                                End If
                            Next
                            '--- 施工図PDF入力行 追加 END  ---

                            If (objZukei.strKigou = "D") Or (objZukei.strKigou = "V") Or (objZukei.strKigou = "v") Then
                                ' This reads PAC_Kousei as Get_KouseiPAC_Data left it for this
                                ' symbol. Starting at the first flexKouseiPAC row whose column 0
                                ' equals the system code, each later row with a matching HontID
                                ' names a member. The first symbol carrying that member's code in
                                ' field 6 is removed, together with its flexPoint rows.
                                If PAC_Kousei.SW = 1 Then
                                    'システムデータ
                                    intPacARow = 0
                                    intPacBRow = 0
                                    intPacConnCode = 0
                                    '空調計算書のＰＡＣ用親の行No取得
                                    intPacConnCode = frmMain.flexKouseiPAC.FindRow(CStr(SystemBuzaiCode), 1, 0, False, True, False)
                                    If intPacConnCode = -1 Then
                                        'フラグ初期化
                                    Else
                                        For intPacARow = intPacConnCode To frmMain.flexKouseiPAC.Rows.Count - 1
                                            If CIntSafty(frmMain.flexKouseiPAC(intPacARow, KouseiPACIndex.HontID)) = SystemBuzaiCode Then
                                                intPacBRow = CIntSafty(frmMain.flexKouseiPAC(intPacARow, KouseiPACIndex.BuzaiID))
                                                For j = 1 To mcolZukeis.Count
                                                    objPac = mcolZukeis.Item(j)
                                                    intOp = SplitStringByDelimiter(objPac.strStrings, strAnser, ",")
                                                    If intOp > 6 AndAlso CDbl(strAnser(6)) = intPacBRow Then
                                                        ' This removal can shift the symbol at index i of
                                                        ' the outer loop; the objSel check after this branch
                                                        ' accounts for that.
                                                        mcolZukeis.Remove(j)
                                                        Exit For
                                                    Else
                                                        objPac = Nothing
                                                    End If
                                                Next

                                                'ポイントリストからの削除
                                                For j = frmMain.flexPoint.Rows.Count - 1 To 1 Step -1
                                                    If frmMain.flexPoint(j, 0) = intPacBRow Then
                                                        frmMain.flexPoint.RemoveItem(j)
                                                    End If
                                                Next

                                                '--- 施工図PDF入力行 追加 START---
                                                '旧設備システム番号からシンボルグループNO取得
                                                For j = 1 To frmMain.flexPoint.Rows.Count - 1
                                                    If frmMain.flexPoint(j, 7) = intPacBRow Then
                                                        frmMain.flexPoint(j, 7) = 0
                                                        frmMain.flexPoint(j, 8) = 0
                                                        frmMain.flexPoint(j, 9) = ""
                                                    End If
                                                Next
                                                '--- 施工図PDF入力行 追加 END  ---


                                            End If
                                        Next

                                    End If

                                    '部材リスト
                                    For j = frmMain.flexBuzai.Rows.Count - 1 To 1 Step -1
                                        ' After the members are handled, the system's rows are
                                        ' removed from flexBuzai (column 1), flexKouseiPAC and
                                        ' flexBuzaiPAC (column 0). flexKouseiPAC must be read
                                        ' above before its rows go.
                                        If frmMain.flexBuzai(j, 1) = SystemBuzaiCode Then
                                            frmMain.flexBuzai.RemoveItem(j)
                                        End If
                                    Next j

                                    For j = frmMain.flexKouseiPAC.Rows.Count - 1 To 1 Step -1
                                        If frmMain.flexKouseiPAC(j, 0) = SystemBuzaiCode Then
                                            frmMain.flexKouseiPAC.RemoveItem(j)
                                        End If
                                    Next j

                                    For j = frmMain.flexBuzaiPAC.Rows.Count - 1 To 1 Step -1
                                        If frmMain.flexBuzaiPAC(j, 0) = SystemBuzaiCode Then
                                            frmMain.flexBuzaiPAC.RemoveItem(j)
                                        End If
                                    Next j

                                End If

                            End If
                        End If

                        '2016/04/22 移動
                        frmMain.mintDuctCalc = 0

                        ' Type 44 symbols stay in the collection here; in range mode 1 the final
                        ' sweep removes them. A symbol in group 1000 ends the symbol loop without
                        ' being removed.
                        If objZukei.intType = 44 Then
                            'for 明細書
                        ElseIf objZukei.lngGroopNo = 1000 Then
                            '過去読み込み(一度削除し読みなおす)
                            objZukei = Nothing
                            ' Exit For skips the link cleanup and the index check below and goes
                            ' straight to the sweeps after the loop.
                            Exit For
                        Else
                            ' PAC_Kousei is refreshed only for D, V and v symbols, so the PAC
                            ' switch is applied to those symbols only. When SW = 1 such a symbol
                            ' is not removed here.
                            If PAC_Kousei.SW <> 1 Or Not ((objZukei.strKigou = "D") Or (objZukei.strKigou = "V") Or (objZukei.strKigou = "v")) Then
                                'for 見栄え
                                mcolZukeis.Remove(i)
                            End If
                        End If

                        objZukei = Nothing
                        '------<< 送風機があった場合には、接続線を削除 >>------

                        '測定口の場合

                        If BuzaiJg = 1 Then
                            ' With lngValue7 = 1, the partner found in column 1 is deleted
                            ' outright: its first symbol by field 6, the flexConn row holding it
                            ' in column 1, and its first flexBuzai and flexPoint rows.
                            For j = 1 To mcolZukeis.Count
                                objZukei = mcolZukeis.Item(j)
                                intOp = SplitStringByDelimiter(objZukei.strStrings, strAnser, ",")
                                If intOp > 6 AndAlso intBuzaiJ = CDbl(strAnser(6)) Then
                                    mcolZukeis.Remove(j)
                                    Exit For
                                Else
                                    objZukei = Nothing
                                End If
                            Next
                            intConnCode = frmMain.flexConn.FindRow(CStr(intBuzaiJ), 1, 1, False, True, False)
                            '引き数とに一致した行数-4/26del
                            If intConnCode <> -1 Then
                                frmMain.flexConn.Rows.Remove(intConnCode)
                            End If
                            intConnCode = frmMain.flexBuzai.FindRow(CStr(intBuzaiJ), 1, 2, False, True, False)
                            If intConnCode <> -1 Then
                                frmMain.flexBuzai.Rows.Remove(intConnCode)
                            End If

                            intConnCode = frmMain.flexPoint.FindRow(CStr(intBuzaiJ), 1, 0, False, True, False)
                            If intConnCode <> -1 Then
                                frmMain.flexPoint.Rows.Remove(intConnCode)
                            End If

                        ElseIf BuzaiJg = 2 Then

                            ' With any other positive lngValue7, the partner symbol is kept but
                            ' unlinked. Its lngValue7 is set to 0, the flexConn row is removed,
                            ' and its flexBuzai row has the LR_LOADFROMFILE column set to 0.
                            For j = 1 To mcolZukeis.Count
                                objZukei = mcolZukeis.Item(j)
                                intOp = SplitStringByDelimiter(objZukei.strStrings, strAnser, ",")
                                If intOp > 5 Then
                                    If lngConnCode2 = CDbl(strAnser(6)) Then
                                        objZukei.lngValue7 = 0    '1=従属<<A>>起動
                                        Exit For
                                    End If
                                End If
                                objZukei = Nothing
                            Next

                            intConnCode = frmMain.flexConn.FindRow(CStr(lngConnCode2), 1, 0, False, True, False)

                            '引き数とに一致した行数
                            If intConnCode <> -1 Then
                                frmMain.flexConn.Rows.Remove(intConnCode)   '一致した行数-4/26change
                            End If
                            intConnCode = frmMain.flexBuzai.FindRow(CStr(lngConnCode2), 1, 2, False, True, False)
                            If intConnCode <> -1 Then
                                frmMain.flexBuzai(intConnCode, LR_LOADFROMFILE) = 0
                            End If
                        End If

                        '応急上の処理
                        If lngConnCodeK > 1000 Then
                            ' This removes the flexConn row keyed in column 0 by the scaled code
                            ' from above. A field 6 value of 1 or less never reaches this step.
                            intConnCode = frmMain.flexConn.FindRow(CStr(lngConnCodeK), 1, 0, False, True, False)
                            If intConnCode <> -1 Then
                                frmMain.flexConn.Rows.Remove(intConnCode)   '一致した行数-4/26change
                            End If
                        End If

                        ' In range modes 1 and 2 with mcintRangeSW = 0, the loop goes on over the
                        ' remaining symbols. If the slot at i no longer holds objSel, i steps back
                        ' so Next revisits that slot. For example, with [a, b, c] and b deleted at
                        ' i = 2, c moves to slot 2, i becomes 1, and the loop checks c next.
                        If mcintRangeMode = 1 And mcintRangeSW = 0 Then
                            If i > mcolZukeis.Count OrElse mcolZukeis.Item(i) IsNot objSel Then i = i - 1       '2016/05/26add
                        ElseIf mcintRangeMode = 2 And mcintRangeSW = 0 Then
                            If i > mcolZukeis.Count OrElse mcolZukeis.Item(i) IsNot objSel Then i = i - 1       '2016/05/26add
                        Else
                            ' In every other case only one selected symbol is deleted per pass of
                            ' the outer loop.
                            Exit For        '大量消去の場合は抜けるっ
                        End If

                    End If
                    objZukei = Nothing
                Next

                '---< 従属のシンボル消去 >---
                strEL = ""

                ReDim strELs(-1)

                If strBase <> "" Then

                    '局所の場合-4/20add
                    Do While True
                        For i = 1 To mcolZukeis.Count
                            objZukei = mcolZukeis.Item(i)

                            ' 2016/01/07
                            strEL = objZukei.strStrings

                            If strEL <> "" Then

                                strELs = strEL.Split(",")
                                ' Any symbol whose strStrings has fewer than seven comma fields is
                                ' removed, selected or not. So is any type 43 symbol whose field 6
                                ' matches the code last held in lngBuzaiCodeQHI24.
                                If strELs.GetUpperBound(0) < 6 Then
                                    mcolZukeis.Remove(i)
                                    Exit For
                                Else
                                    '自動分類用のQﾊｲ設置高さシンボル（選択されてもなくても消える）
                                    If objZukei.intType = 43 And CIntSafty(strELs(6)) = lngBuzaiCodeQHI24 Then
                                        mcolZukeis.Remove(i)
                                        Exit For
                                    End If
                                End If
                            End If
                            objZukei = Nothing
                        Next
                        ' The scan restarts after each removal and ends when a full pass removes
                        ' nothing, which leaves i at Count + 1. Removing the last item also ends
                        ' it, because the old index then equals the new Count + 1. An empty
                        ' collection ends at once.
                        If i = mcolZukeis.Count + 1 Then Exit Do
                    Loop
                End If

                intCalcRow = 0

                ' With no recorded P code there is no chain to follow, so the outer loop ends.
                If intPoint = 0 Then Exit Do

                ' The first flexConn row holding the P code in either column is taken: its other
                ' column becomes the next code and the row is removed. Each pass consumes one
                ' link, so the chain cannot repeat forever.
                For intConnRow = 1 To frmMain.flexConn.Rows.Count - 1
                    If frmMain.flexConn(intConnRow, 0) = intPoint Then
                        intCalcRow = frmMain.flexConn(intConnRow, 1)
                        frmMain.flexConn.RemoveItem(intConnRow)
                        Exit For
                    ElseIf frmMain.flexConn(intConnRow, 1) = intPoint Then
                        intCalcRow = frmMain.flexConn(intConnRow, 0)
                        frmMain.flexConn.RemoveItem(intConnRow)
                        Exit For
                    End If
                Next intConnRow

                ' No link is left, so the chain is finished.
                If intCalcRow = 0 Then Exit Do

                '部材ID(BcodeでなくBuzaiID：シンボルの始端か探す)
                For i = 1 To mcolZukeis.Count
                    objZukei = mcolZukeis.Item(i)
                    ' Only type 34 or 35 symbols are matched by field 6 against the partner code.
                    ' The first match is selected so the next pass deletes it. If none matches,
                    ' the next pass deletes nothing but still consumes another link.
                    If objZukei.intType = 35 Or objZukei.intType = 34 Then
                        intOp = SplitStringByDelimiter(objZukei.strStrings, strAnser, ",")
                        lngBuzaiCodeQHI24 = CIntSafty(strAnser(6))
                        If lngBuzaiCodeQHI24 = intCalcRow Then
                            objZukei.blnSelect = True
                            Exit For
                        End If
                    End If
                Next
            Loop

            ' Removes every hood symbol of type 29, 30 or 12 whose field 6 equals the last E or F
            ' code. The scan restarts after each removal, as in the sweep above.
            If intKMotoStep = 1 And intKMotoCode > 0 Then

                '1レコード中に部材データが1つ存在
                Do While True
                    For i = 1 To mcolZukeis.Count
                        objZukei = mcolZukeis.Item(i)
                        If objZukei.intType = 30 Or objZukei.intType = 29 Or objZukei.intType = 12 Then
                            intOp = SplitStringByDelimiter(objZukei.strStrings, strAnser, ",")
                            lngBuzaiCodeQHI24 = CIntSafty(strAnser(6))
                            If lngBuzaiCodeQHI24 = intKMotoCode Then
                                mcolZukeis.Remove(i)
                                Exit For
                            End If
                        End If
                        objZukei = Nothing
                    Next
                    If i = mcolZukeis.Count + 1 Then Exit Do
                Loop
            End If

            '一度で削除しない場合があった為に専用処理を行う
            If mcintRangeMode = 1 Then  '包含範囲で消去を繰り返し行う 
                If mcintRangeMode = 1 Then
                    ' Range mode 1 ends with a backward walk, so a removal never shifts an
                    ' unvisited item. Type 44 symbols and type 0 symbols in group 8888 are
                    ' removed. Any other still-selected symbol is deselected, and its group 8888
                    ' is reset to 0.
                    i = mcolZukeis.Count       '全てのシンボルを対象とする
                    Do While i >= 1          'シンボル数で行う 
                        objZukei = mcolZukeis(i)
                        If objZukei.intType = 44 Then
                            mcolZukeis.Remove(i)
                            objZukei = Nothing
                        ElseIf objZukei.intType = 0 And objZukei.lngGroopNo = 8888 Then
                            '部材情報Windowはこれに該当
                            mcolZukeis.Remove(i)
                            objZukei = Nothing
                        ElseIf objZukei.blnSelect = True Then
                            objZukei.blnSelect = False
                            If objZukei.lngGroopNo = 8888 Then
                                objZukei.lngGroopNo = 0
                            End If
                        End If
                        objZukei = Nothing
                        i = i - 1
                    Loop
                    ' mcintRangeMode goes back to 0, and both cmdMoveZukeiAll buttons get the same
                    ' back colour again.
                    mcintRangeMode = 0
                    frmMain.cmdMoveZukeiAll_0.BackColor = System.Drawing.ColorTranslator.FromOle(&HE0E0E0)
                    frmMain.cmdMoveZukeiAll_1.BackColor = System.Drawing.ColorTranslator.FromOle(&HE0E0E0)
                End If
            End If

            ' ChangeMode(0) and ForceRepaint run only when the routine reaches its end, and not
            ' after the hood message exit.
            Call ChangeMode(0)
            .ForceRepaint()

        End With
    End Sub

End Module
