' Pastes one copy of a previously copied equipment body and its connected parts onto the current
' sheet at the cursor, turned by a given angle. ProcPasete clones the source drawing shapes in
' basZumen.mcolZukeis and shifts them so the body anchor lands on the cursor. It rotates the
' attached parts around that new anchor with LoteteXY. It then appends matching copies of the
' source rows to the system, part, point and equipment-specific grids under freshly numbered body
' and part IDs. An old-to-new ID table in flexRA1 grows as each part is copied and is then used to
' rewrite the references in the copied point rows. Every shape added here carries group number
' 8888, which the bounding-box pass, the lime frame, the call to Move_8888 and the undo files
' saved to the work folder all rely on.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''============================================================================
    ''　機能　：貼り付け処理(多重貼り付け時にCallされる)
    ''============================================================================
    Private Sub ProcPasete(ByVal gintPaste_X As Short, ByVal gintPaste_Y As Short, ByVal intKaiten As Short)

        ' gintPaste_X and gintPaste_Y are cursor coordinates, converted by c2bX and c2bY further
        ' down. intKaiten is added to rotation angles and passed to LoteteXY for every connected
        ' part. The ID of the body being pasted is not a parameter: it is read from
        ' basZumen.gintCopyBuzaiID, so the copy step must have stored it before this runs.
        Dim nn As Short
        Dim wksX As Short
        Dim wksY As Short
        Dim ii As Short
        Dim i As Short
        ' HontaiCopy is the part ID of the source body. It is the key matched in field 6 of shape
        ' strings, column 2 of flexBuzai, column 9 of flexSystem and column 0 of flexPoint.
        Dim HontaiCopy As Short
        Dim GRow As Short
        Dim GRowWork As Short
        Dim PointRow As Short
        Dim KiKiType As Short
        ' Kosa and Kosa_Y hold the X/Y offset from the source body's anchor to the cursor. Every
        ' copied shape is shifted by this same pair before any rotation.
        Dim Kosa As Short
        Dim Kosa_Y As Short
        ' CopyNo is reused as the index of whichever row was just appended in the grid being
        ' filled. Later it is reused as the row cursor of the reference rewrite.
        Dim CopyNo As Short
        Dim KikiType_N As Integer
        Dim intcnt As Short
        Dim mCnt As Short
        Dim mCol As Short
        Dim idxlin As Short
        ' StartFlg holds the part ID of the connected part currently being copied. A value of 0
        ' ends all copying of connected parts, and 9999 only adds a dummy mapping row.
        Dim StartFlg As Short
        Dim Drib As String
        Dim mintTyuiText As Short
        Dim intJyogai As Short
        Dim intJKeta As Short
        Dim VcomID As Short
        Dim tmpBuzaiID As Short

        ' ZSEI is reused as the For Each cursor. After each search loop that exits early, it is
        ' the shape that later code reads from, so the order of these loops matters.
        Dim ZSEI As Zukei
        Dim ZukeiZSEI As Zukei
        ' AryC receives the comma-split strStrings of a shape. Field 0 is overwritten with the
        ' sheet ID, field 5 with the body ID and field 6 with the part ID, and every shape search
        ' below compares field 6.
        Dim AryC() As String
        Dim aryZumen() As String
        Dim arySetCD() As String
        Dim intAryCnt As Short
        Dim intIDCnt As Short
        Dim intTypCnt As Short

        Dim intCenterX As Short     'ｶｰｿﾙ座標(回転の中心)
        Dim intCenterY As Short
        Dim lngX As Integer
        Dim lngY As Integer
        Dim xCheck As Integer
        Dim yCheck As Integer
        Dim r As Integer
        Dim s As Integer
        Dim P1 As Integer
        Dim Q1 As Integer

        Dim SRow As Short
        Dim EFRow As Short
        Dim RRow As Short
        Dim YFGRow As Short
        Dim FYFGrow As Short
        Dim YFGRow2 As Short
        Dim FYFGrow2 As Short
        Dim PACRow As Short
        Dim PACRow2 As Short
        Dim PACRowCount As Short

        Dim cur As C1.Win.C1FlexGrid.CellRange
        Dim Style As CellStyle
        Dim mcolSize As Collection
        Dim RAItem As SizeHandle

        ' lngOldID and lngNewID carry one point-row reference through the lookup in flexRA1 after
        ' LoopEnd.
        Dim lngOldID As Integer
        Dim lngNewID As Integer
        ' The box bounds start at 9999 for the minimums and 0 for the maximums. They shrink and
        ' grow over the Fixed handles of the group-8888 shapes.
        Dim Temp_Max_X As Short
        Dim Temp_Max_Y As Short
        Dim Temp_Min_X As Short
        Dim Temp_Min_Y As Short
        Dim mLeft As Short
        Dim mTop As Short
        Dim mRight As Short
        Dim mBottom As Short

        ' objLead is the display control of the current sheet. Its bitmap size bounds the
        ' off-sheet check, and its source and destination sizes give the mouse position at the
        ' end.
        Dim objLead As AxTalsaZa.AxLEAD
        Dim strFile As String
        Dim selZumenPath As String = ""
        Dim dX As Integer
        Dim dy As Integer
        Dim mag As Double

        mintTyuiText = 0
        ''---------------------------
        ''コピー元の本体ID決定
        ''---------------------------
        HontaiCopy = CShort(basZumen.gintCopyBuzaiID)
        intcnt = 0
        GRow = 0
        i = 0
        KikiType_N = 0
        ii = 0
        PointRow = 0

        Dim strBuzaiID1 As String = ""
        Dim strEtc1 As String = ""
        Dim strTyp1 As String = ""
        Dim strBuzaiID2 As String = ""
        Dim strEtc2 As String = ""
        Dim strTyp2 As String = ""
        Dim strBuzaiID3 As String = ""
        Dim strEtc3 As String = ""
        Dim strTyp3 As String = ""
        Dim strBuzaiID4 As String = ""
        Dim strEtc4 As String = ""
        Dim strTyp4 As String = ""

        mCnt = 0
        KiKiType = 0
        Drib = ""

        ''----------------------------------
        ''オリジナルの部材登録の行を見つける
        ''----------------------------------
        GRow = flexBuzai.FindRow(CStr(HontaiCopy), 1, 2, False, True, False)

        ' Column 1 of flexBuzai holds the owning body number, later used to find the drain rows.
        ' Column 3 holds the path string from which the equipment flag is derived; both are read
        ' only when the body's row exists.
        If GRow <> -1 Then '（コピー元があるか)
            intcnt = flexBuzai(GRow, 1)
            selZumenPath = flexBuzai(GRow, 3)
            KikiType_N = basSetData.GetKikiFlg_N(selZumenPath)
        End If

        ''--------------------------------
        ''コピー元の接続情報を取得
        ''--------------------------------
        intJyogai = 0
        ' The connection details of the source are passed in here. KiKiType, Drib, the group count
        ' mCnt and the four part-ID, extra and type string groups are read later to decide which
        ' connected parts are copied and how.
        Call GetSetuzokuInfo(HontaiCopy, selZumenPath, KiKiType, Drib, mCnt, mintTyuiText, _
                             strBuzaiID1, strEtc1, strTyp1, _
                             strBuzaiID2, strEtc2, strTyp2, _
                             strBuzaiID3, strEtc3, strTyp3, _
                             strBuzaiID4, strEtc4, strTyp4, intJyogai)

        '用紙本体ＩＤセット
        VcomID = basFanPlanning.L_W.ZumenID - 1

        ZSEI = Nothing
        ZukeiZSEI = Nothing
        ' AryC starts empty and is re-sized by each SplitStringByDelimiter call, which also
        ' returns the field count used when the string is rebuilt.
        AryC = New String() {}
        Kosa = 0
        Kosa_Y = 0
        intCenterX = 0
        intCenterY = 0
        lngX = 0
        lngY = 0
        xCheck = 0
        yCheck = 0
        intJKeta = 0

        '貼り付け先の本体ID・部材IDを採番
        basSetDuctA.mintStartHontaiID = basSetDuctA.mintStartHontaiID + 1
        ' mintStartHontaiID is bumped and copied into mintHontaiID to give the pasted body a new
        ' body number. mintBuzaiID is bumped here for the body and again for each connected part,
        ' so part IDs rise in copy order. Example: counters at 20 and 40 give the body 21/41 and
        ' its first copied part 21/42.
        basSetDuctA.mintHontaiID = basSetDuctA.mintStartHontaiID
        basSetDuctA.mintBuzaiID = basSetDuctA.mintBuzaiID + 1

        'ID対応表の初期化
        flexRA1.Rows.Count = 1
        ' Only the header row is kept, so the ID table describes just this paste. Columns 0 and 1
        ' hold the old and new part IDs, and the table is saved as UndoPasteID.xls at the end.
        flexRA1.Cols.Count = 3

        '======================================================
        '　１．選択解除
        '======================================================
        For Each ZSEI In basZumen.mcolZukeis
            '選択解除
            If ZSEI.blnSelect = True Then
                ZSEI.blnSelect = False
            End If
        Next ZSEI

        '-----------------------------------------------
        '　コピー元の本体を探す
        '-----------------------------------------------
        For Each ZSEI In basZumen.mcolZukeis
            ' Field 6 of each shape's string is compared numerically with the copied ID. Exit For
            ' leaves ZSEI on the first match, and that shape is the one cloned below.
            intAryCnt = basCommon.SplitStringByDelimiter(ZSEI.strStrings, AryC, ",")
            'コピー元の本体KEYにマッチするＨｏｎtaiID
            If CDbl(AryC(6)) = CDbl(HontaiCopy) Then
                Exit For
            End If
        Next ZSEI

        '-----------------------------------------------
        '変換前座標Ｘ、Ｙをカーソル座標から求める
        '-----------------------------------------------
        wksX = basZumen.c2bX(gintPaste_X)
        wksY = basZumen.c2bY(gintPaste_Y)

        ' The offset is measured from the source anchor in lngValue1/lngValue2. Example: anchor
        ' 120,80 with the cursor at 300,200 gives Kosa 180 and Kosa_Y 120, and every copied point
        ' moves by that amount.
        Kosa = wksX - ZSEI.lngValue1
        Kosa_Y = wksY - ZSEI.lngValue2

        ' The new Zukei is filled field by field from the source. RAPointWork and ConPointWork,
        ' entries 0 to 20, are assigned without the offset, so they still hold the source-position
        ' values.
        ZukeiZSEI = New Zukei
        With ZukeiZSEI
            .intType = ZSEI.intType
            .lngValue1 = ZSEI.lngValue1
            .lngValue2 = ZSEI.lngValue2
            .lngValue3 = ZSEI.lngValue3
            .lngValue4 = ZSEI.lngValue4
            .lngValue5 = ZSEI.lngValue5
            .lngValue6 = ZSEI.lngValue6
            .lngValue7 = ZSEI.lngValue7
            .lngValue8 = ZSEI.lngValue8
            .sngValue9 = ZSEI.sngValue9
            .strStrings = ZSEI.strStrings
            .strColorCodeName = ZSEI.strColorCodeName
            .lngKikiType = ZSEI.lngKikiType
            .lngDsize = ZSEI.lngDsize
            .strKigou = ZSEI.strKigou
            .strHinban = ZSEI.strHinban
            For i = 0 To 20
                ' 変換前の座標で登録
                .RAPointWork(i) = ZSEI.RAPointWork(i)
                .ConPointWork(i) = ZSEI.ConPointWork(i)
            Next
            .intFaceCnt_R = ZSEI.intFaceCnt_R
            .intFaceCnt_L = ZSEI.intFaceCnt_L
            .intFaceCnt_D = ZSEI.intFaceCnt_D
            .intFaceCnt_U = ZSEI.intFaceCnt_U
            .intZumenID = ZSEI.intZumenID
            .Scale_S = ZSEI.Scale_S
            '---------------------------
            '座標を平行移動する（絶対座標）
            '---------------------------
            .lngValue1 += Kosa
            .lngValue2 += Kosa_Y
        End With

        '----------------------------
        'ｶｰｿﾙ座標を保存
        '----------------------------
        intCenterX = CShort(ZukeiZSEI.lngValue1)
        ' The body itself is only translated, never rotated around another point. Its new anchor
        ' becomes the pivot LoteteXY uses for every connected part, so this capture must follow
        ' the translation.
        intCenterY = CShort(ZukeiZSEI.lngValue2)

        '--------------------------
        '回転角調整
        '--------------------------
        ZukeiZSEI.lngValue6 += intKaiten '回転角度
        ' The angle is folded back into -180..180 with one wrap. That is enough when both the old
        ' angle and intKaiten lie within half a turn. Example: 150 + 90 = 240 becomes -120, and
        ' -150 - 90 = -240 becomes 120.
        If ZukeiZSEI.lngValue6 > 180 Then
            ZukeiZSEI.lngValue6 = ZukeiZSEI.lngValue6 - 360
        End If
        If ZukeiZSEI.lngValue6 < -180 Then
            ZukeiZSEI.lngValue6 = ZukeiZSEI.lngValue6 + 360
        End If

        ' The copy is moved onto the current sheet, and its key string gets the sheet ID, new body
        ' ID and new part ID in fields 0, 5 and 6. Later searches by field 6 therefore find it
        ' under its new ID.
        ZukeiZSEI.intZumenID = CShort(basFanPlanning.L_W.ZumenID)
        intAryCnt = basCommon.SplitStringByDelimiter(ZukeiZSEI.strStrings, AryC, ",")
        AryC(0) = CStr(basFanPlanning.L_W.ZumenID)
        AryC(5) = CStr(basSetDuctA.mintHontaiID)
        AryC(6) = CStr(basSetDuctA.mintBuzaiID)

        ' The fields are joined back with commas between them and none at the end, keeping
        ' intAryCnt fields. Example: "1,a,b,c,d,7,7" on sheet 2 with body 21 and part 41 becomes
        ' "2,a,b,c,d,21,41".
        ZukeiZSEI.strStrings = ""
        For i = 0 To intAryCnt - 1
            ZukeiZSEI.strStrings = ZukeiZSEI.strStrings & AryC(i)
            If i <> intAryCnt - 1 Then
                ZukeiZSEI.strStrings = ZukeiZSEI.strStrings & ","
            End If
        Next i

        ' Group number 8888 tags each shape this paste adds. The bounding-box loop selects shapes
        ' by this tag, and Move_8888 is called with the off-sheet shift.
        ZukeiZSEI.lngGroopNo = 8888
        ZukeiZSEI.blnSelect = True
        basZumen.mcolZukeis.Add(ZukeiZSEI)

        '本体はまだ選択している
        For Each ZSEI In basZumen.mcolZukeis
            ' Every other shape was deselected above, so the first selected shape is the copy just
            ' added. ZSEI is left on it for the size handles and the point positions below.
            If ZSEI.blnSelect = True Then
                Exit For
            End If
        Next ZSEI

        'ｻｲｽﾞﾊﾝﾄﾞﾙ全開放
        For i = 1 To basZumen.mcolSizeHandles.Count
            ' Removing index 1 Count times empties the 1-based collection, because the loop bound
            ' is read once when the loop starts.
            basZumen.mcolSizeHandles.Remove(1)
        Next

        '--------------------------
        'サイズハンドルを追加する
        '--------------------------
        ZSEI.GetSizeHandles(basZumen.mcolSizeHandles)

        ' leadMain is indexed by VcomID, which is the current sheet ID minus one. The repaint
        ' shows the new shape before the grids are updated.
        objLead = leadMain(VcomID)
        objLead.ForceRepaint()

        '------------------------
        'コピー先系統行作成の準備
        '------------------------
        GRowWork = 0
        CopyNo = 0
        nn = 0

        '---------------------
        '系統行を探す
        '---------------------
        GRowWork = flexSystem.FindRow(CStr(HontaiCopy), 1, 9, False, True, False)

        ' The system grid is keyed by part ID in column 9. The source row is appended as a new
        ' last row, with the sheet, body and part IDs replaced in columns 0, 8 and 9.
        With flexSystem
            .Rows.Count = .Rows.Count + 1
            CopyNo = .Rows.Count - 1
            For nn = 0 To flexSystem.Cols.Count - 1
                .Item(CopyNo, nn) = .Item(GRowWork, nn)
            Next
            .Item(CopyNo, 0) = basFanPlanning.L_W.ZumenID
            .Item(CopyNo, 8) = basSetDuctA.mintHontaiID
            .Item(CopyNo, 9) = basSetDuctA.mintBuzaiID

            '桃色の場合
            If GRowWork <> flexSystem.Rows.Count - 1 Then
                ' A row right after the source whose column 2 reads *局所 is treated as part of it.
                ' It is copied with the same new IDs and then drawn through the named Magenta
                ' style across all of its columns.
                If .Item(GRowWork + 1, 2) = "*局所" Then
                    .Rows.Count = .Rows.Count + 1
                    CopyNo = .Rows.Count - 1
                    For nn = 0 To .Cols.Count - 1
                        .Item(CopyNo, nn) = .Item(GRowWork + 1, nn)
                    Next
                    .Item(CopyNo, 0) = basFanPlanning.L_W.ZumenID
                    .Item(CopyNo, 8) = basSetDuctA.mintHontaiID
                    .Item(CopyNo, 9) = basSetDuctA.mintBuzaiID

                    '桃色文字に見やすく
                    Style = .Styles.Add("Magenta")
                    Style.ForeColor = Color.Magenta
                    cur = .GetCellRange(CopyNo, 0, CopyNo, .Cols.Count - 1)
                    cur.Style = Style
                End If
            End If
        End With

        '-----------------------------------------------
        '部材行を探して、該当行のコピー追加
        '-----------------------------------------------
        GRow = flexBuzai.FindRow(CStr(HontaiCopy), 1, 2, False, True, False)
        ' Only columns 0, 1 and 2 differ from the source row: the sheet ID, the body ID and the
        ' part ID that later searches use.
        With flexBuzai
            'コピー先行追加
            .Rows.Count = .Rows.Count + 1
            CopyNo = .Rows.Count - 1
            '列分繰り返し(枠コピー用)
            For nn = 0 To flexBuzai.Cols.Count - 1
                .Item(CopyNo, nn) = .Item(GRow, nn)
            Next

            '上記場所では同じﾃﾞｰﾀしか入らない行
            .Item(CopyNo, 0) = basFanPlanning.L_W.ZumenID
            .Item(CopyNo, 1) = basSetDuctA.mintHontaiID
            .Item(CopyNo, 2) = basSetDuctA.mintBuzaiID
        End With

        '有圧・自然フードの部材行をコピーする
        If basKikiFlg_N.IsYuuatuSangyou(basSetData.GetKikiFlg_N(selZumenPath)) >= 1 Or _
            basKikiFlg_N.IsSizen_YHood(basSetData.GetKikiFlg_N(selZumenPath)) = 1 Then
            ' Rows for these equipment types live in flexBuzaiYuatu, keyed by column 1. Unlike
            ' flexBuzai, column 0 there takes the body ID and column 1 the part ID, and there is
            ' no sheet column.
            YFGRow = 0
            FYFGrow = 0
            YFGRow = flexBuzaiYuatu.FindRow(CStr(HontaiCopy), 1, 1, False, True, False)
            If YFGRow <> -1 Then
                With flexBuzaiYuatu
                    'コピー先行追加
                    .Rows.Count = .Rows.Count + 1
                    FYFGrow = flexBuzaiYuatu.Rows.Count - 1
                    '列分繰り返し(枠コピー用)
                    For nn = 0 To flexBuzaiYuatu.Cols.Count - 1
                        .Item(FYFGrow, nn) = .Item(YFGRow, nn)
                    Next

                    '上記場所では同じﾃﾞｰﾀしか入らない行
                    .Item(FYFGrow, 0) = basSetDuctA.mintHontaiID
                    .Item(FYFGrow, 1) = basSetDuctA.mintBuzaiID
                End With
            End If
        End If

        ' The same two-column ID replacement is done in flexBuzaiQhi24 when its flag check on the
        ' drawing path returns 1. A missing source row skips the copy.
        If basKikiFlg_N.IsQhi_Duct(basSetData.GetKikiFlg_N(selZumenPath)) = 1 Then
            YFGRow2 = 0
            FYFGrow2 = 0
            YFGRow2 = flexBuzaiQhi24.FindRow(CStr(HontaiCopy), 1, 1, False, True, False)
            If YFGRow2 <> -1 Then
                With flexBuzaiQhi24
                    'コピー先行追加
                    .Rows.Count = .Rows.Count + 1
                    FYFGrow2 = flexBuzaiQhi24.Rows.Count - 1
                    '列分繰り返し(枠コピー用)
                    For nn = 0 To flexBuzaiQhi24.Cols.Count - 1
                        .Item(FYFGrow2, nn) = .Item(YFGRow2, nn)
                    Next

                    '上記場所では同じﾃﾞｰﾀしか入らない行
                    .Item(FYFGrow2, 0) = basSetDuctA.mintHontaiID
                    .Item(FYFGrow2, 1) = basSetDuctA.mintBuzaiID
                End With
            End If
        End If

        If basKikiFlg_N.IsPAC(basSetData.GetKikiFlg_N(selZumenPath)) = 1 Then
            PACRow = 0
            PACRow2 = 0
            PACRowCount = 0
            PACRow = flexBuzaiPAC.FindRow(CStr(HontaiCopy), 1, 1, False, True, False)
            If PACRow <> -1 Then
                ' Every PAC row from the first match to the end whose column 1 equals the copied
                ' ID is copied, so the matches need not be adjacent. The For bound is fixed when
                ' the loop starts, so rows appended inside it are not revisited.
                For PACRow2 = PACRow To flexBuzaiPAC.Rows.Count - 1
                    If flexBuzaiPAC.Item(PACRow2, 1) = HontaiCopy Then
                        With flexBuzaiPAC
                            'コピー先行追加
                            .Rows.Count = .Rows.Count + 1
                            PACRowCount = flexBuzaiPAC.Rows.Count - 1
                            '列分繰り返し(枠コピー用)
                            For nn = 0 To flexBuzaiPAC.Cols.Count - 1
                                .Item(PACRowCount, nn) = .Item(PACRow2, nn)
                            Next

                            '上記場所では同じﾃﾞｰﾀしか入らない行
                            .Item(PACRowCount, 0) = basSetDuctA.mintHontaiID
                            .Item(PACRowCount, 1) = basSetDuctA.mintBuzaiID
                        End With
                    End If
                Next
            End If
        End If

        '---------------------------------------------------
        'ポイント一覧から本体の行を抜き出し、ポイント一覧に行追加
        '---------------------------------------------------
        PointRow = flexPoint.FindRow(CStr(HontaiCopy), 1, 0, False, True, False)
        ' The body's point rows are read from the first match onward, and the scan stops at the
        ' first row with another ID. The body's point rows therefore have to sit together.
        If PointRow <> -1 Then
            For ii = PointRow To flexPoint.Rows.Count - 1
                If flexPoint.Item(ii, 0) = HontaiCopy Then
                    With flexPoint
                        .Rows.Count = .Rows.Count + 1
                        CopyNo = .Rows.Count - 1
                        '列分繰り返し
                        For nn = 0 To .Cols.Count - 1
                            .Item(CopyNo, nn) = .Item(ii, nn)
                        Next
                        ' Column 0 takes the new part ID. Setting column 10 to -1 marks the row
                        ' for the rewrite after LoopEnd, which maps its column 7 through flexRA1.
                        .Item(CopyNo, 0) = basSetDuctA.mintBuzaiID
                        .Item(CopyNo, 7) = .Item(CopyNo, 7)     '色
                        .Item(CopyNo, 10) = -1
                        ' Column 1 holds a 1-based point number. A row numbered n takes its X/Y
                        ' from RAPointWork(n-1) of the pasted body when that entry's X is not 0.
                        ' Example: point 3 reads RAPointWork(2).
                        For i = 0 To 20
                            '部材ID⇔行 比較
                            If ZSEI.RAPointWork(i).X <> 0 Then
                                If .Item(CopyNo, 1) = i + 1 Then
                                    .Item(CopyNo, 3) = ZSEI.RAPointWork(i).X
                                    .Item(CopyNo, 4) = ZSEI.RAPointWork(i).Y
                                End If
                            End If
                        Next
                    End With
                Else
                    Exit For
                End If
            Next
        End If

        'ID対応表に行追加
        With flexRA1
            ' The first mapping row pairs the copied body ID with its new part ID, so references
            ' to the body itself are rewritten too.
            .Rows.Count = .Rows.Count + 1
            CopyNo = .Rows.Count - 1
            .Item(CopyNo, 0) = HontaiCopy
            .Item(CopyNo, 1) = basSetDuctA.mintBuzaiID
        End With

        '【空冷】
        If Drib <> "" Then
            If strTyp1 = "Z" Then
                ' One new part ID is taken and a row appended before the search. The E/F row is
                ' written into that row only when one is found.
                basSetDuctA.mintBuzaiID = basSetDuctA.mintBuzaiID + 1
                flexBuzai.Rows.Count = flexBuzai.Rows.Count + 1
                CopyNo = flexBuzai.Rows.Count - 1
                SRow = 0
                EFRow = 0
                RRow = -1
                EFRow = -1
                ' The body's rows are matched by body number in column 1 and by kind in column 4.
                ' The scan runs until both an E/F row and an R row have been seen, and a later
                ' match replaces an earlier one until then.
                SRow = flexBuzai.FindRow(CStr(intcnt), 1, 1, False, True, False)
                If SRow <> -1 Then
                    For i = SRow To flexBuzai.Rows.Count - 1
                        If flexBuzai.Item(i, 1) = intcnt Then
                            If flexBuzai.Item(i, 4) = "E" Or flexBuzai.Item(i, 4) = "F" Then
                                EFRow = i
                            End If
                            If flexBuzai.Item(i, 4) = "R" Then
                                RRow = i
                            End If
                        End If
                        If EFRow > 0 And RRow > 0 Then
                            Exit For
                        End If
                    Next
                End If

                If EFRow <> -1 Then
                    ' Drib is reloaded from column 3 of the E/F row and written back into the
                    ' copy's column 3 after the IDs are set.
                    Drib = flexBuzai.Item(EFRow, 3)
                    With flexBuzai
                        For nn = 0 To flexBuzai.Cols.Count - 1
                            .Item(CopyNo, nn) = .Item(EFRow, nn)
                        Next
                        .Item(CopyNo, 0) = basFanPlanning.L_W.ZumenID
                        .Item(CopyNo, 1) = basSetDuctA.mintHontaiID
                        .Item(CopyNo, 2) = basSetDuctA.mintBuzaiID
                        .Item(CopyNo, 3) = Drib
                    End With

                    ' The R row gets its own further part ID and copy only when the IsQhi_Ten
                    ' check on the body's flag does not return 1.
                    If basKikiFlg_N.IsQhi_Ten(KikiType_N) <> 1 Then
                        If RRow <> -1 Then
                            basSetDuctA.mintBuzaiID = basSetDuctA.mintBuzaiID + 1
                            With flexBuzai
                                .Rows.Count = .Rows.Count + 1
                                CopyNo = .Rows.Count - 1
                                For nn = 0 To flexBuzai.Cols.Count - 1
                                    .Item(CopyNo, nn) = .Item(RRow, nn)
                                Next
                                .Item(CopyNo, 0) = basFanPlanning.L_W.ZumenID
                                .Item(CopyNo, 1) = basSetDuctA.mintHontaiID
                                .Item(CopyNo, 2) = basSetDuctA.mintBuzaiID
                            End With
                        End If
                    End If
                End If
            End If
        End If

        ''----------------------------------
        ''接続部材をコピー
        ''----------------------------------
        idxlin = 0
        StartFlg = 0
        arySetCD = New String() {}
        aryZumen = New String() {}
        r = 0
        s = 0
        P1 = 0
        Q1 = 0
        mCol = 0
        ' mCnt groups are processed, and the Select picks the string group by index. The ID list
        ' and the type list are split in parallel, so arySetCD(k) is the part ID whose type is
        ' aryZumen(k).
        For mCol = 0 To mCnt - 1
            Select Case mCol
                Case 0
                    intIDCnt = basCommon.SplitStringByDelimiter(strBuzaiID1, arySetCD, ",")
                    intTypCnt = basCommon.SplitStringByDelimiter(strTyp1, aryZumen, ",")
                Case 1
                    intIDCnt = basCommon.SplitStringByDelimiter(strBuzaiID2, arySetCD, ",")
                    intTypCnt = basCommon.SplitStringByDelimiter(strTyp2, aryZumen, ",")
                Case 2
                    intIDCnt = basCommon.SplitStringByDelimiter(strBuzaiID3, arySetCD, ",")
                    intTypCnt = basCommon.SplitStringByDelimiter(strTyp3, aryZumen, ",")
                Case 3
                    intIDCnt = basCommon.SplitStringByDelimiter(strBuzaiID4, arySetCD, ",")
                    intTypCnt = basCommon.SplitStringByDelimiter(strTyp4, aryZumen, ",")
            End Select   'mCol

            ' Type R is copied as a shape with three moved and rotated point pairs. An empty entry
            ' is skipped, and any other type is copied as a single anchored shape. X/Y, h and L
            ' types also copy their row in the matching detail grid.
            For idxlin = 0 To intTypCnt - 1
                Select Case aryZumen(idxlin)
                    Case "R"
                        '今回のポイント項目として追加する
                        StartFlg = CShort(arySetCD(idxlin))

                        ' A part ID of 0 jumps to LoopEnd. This ends all remaining entries and
                        ' groups, not just this one, and goes straight to the point-reference
                        ' rewrite.
                        If StartFlg = 0 Then
                            GoTo LoopEnd
                        End If
                        basSetDuctA.mintBuzaiID = basSetDuctA.mintBuzaiID + 1
                        r = 0
                        s = 0
                        P1 = 0
                        Q1 = 0

                        '選択解除
                        For Each ZSEI In basZumen.mcolZukeis
                            If ZSEI.blnSelect = True Then
                                ZSEI.blnSelect = False
                            End If
                        Next ZSEI

                        '【図面ＩＤ、種類】をキーに取り込む
                        For Each ZSEI In basZumen.mcolZukeis
                            ' Every shape whose field 6 equals the part ID is cloned, so a part
                            ' drawn as several shapes is copied in full. All clones get the same
                            ' new part ID.
                            intAryCnt = basCommon.SplitStringByDelimiter(ZSEI.strStrings, AryC, ",")
                            If CDbl(AryC(6)) = CDbl(StartFlg) Then
                                ZukeiZSEI = New Zukei
                                With ZukeiZSEI
                                    .intType = ZSEI.intType
                                    .lngValue1 = ZSEI.lngValue1
                                    .lngValue2 = ZSEI.lngValue2
                                    .lngValue3 = ZSEI.lngValue3
                                    .lngValue4 = ZSEI.lngValue4
                                    .lngValue5 = ZSEI.lngValue5
                                    .lngValue6 = ZSEI.lngValue6
                                    .lngValue7 = ZSEI.lngValue7
                                    .lngValue8 = ZSEI.lngValue8
                                    .sngValue9 = ZSEI.sngValue9
                                    .strStrings = ZSEI.strStrings
                                    .strColorCodeName = ZSEI.strColorCodeName
                                    .lngKikiType = ZSEI.lngKikiType
                                    .lngDsize = ZSEI.lngDsize
                                    .strKigou = ZSEI.strKigou
                                    .strHinban = ZSEI.strHinban
                                    For i = 0 To 20
                                        .RAPointWork(i) = ZSEI.RAPointWork(i)
                                        .ConPointWork(i) = ZSEI.ConPointWork(i)
                                    Next
                                    .intFaceCnt_R = ZSEI.intFaceCnt_R
                                    .intFaceCnt_L = ZSEI.intFaceCnt_L
                                    .intFaceCnt_D = ZSEI.intFaceCnt_D
                                    .intFaceCnt_U = ZSEI.intFaceCnt_U
                                    .intZumenID = ZSEI.intZumenID
                                    .Scale_S = ZSEI.Scale_S
                                End With

                                '取り込んだデータを移動・回転する
                                With ZukeiZSEI
                                    ' Each pair is first shifted by the body offset and then
                                    ' handed to LoteteXY with the angle and the pasted anchor. The
                                    ' result comes back in xCheck/yCheck. Example: before
                                    ' rotation, a point at 200,100 with offset 180,120 becomes
                                    ' 380,220.
                                    lngX = .lngValue1 + Kosa
                                    lngY = .lngValue2 + Kosa_Y
                                    xCheck = 0
                                    yCheck = 0
                                    Call LoteteXY(intKaiten, intCenterX, intCenterY, lngX, lngY, xCheck, yCheck)
                                    .lngValue1 = xCheck
                                    .lngValue2 = yCheck

                                    lngX = .lngValue3 + Kosa
                                    lngY = .lngValue4 + Kosa_Y
                                    xCheck = 0
                                    yCheck = 0
                                    Call LoteteXY(intKaiten, intCenterX, intCenterY, lngX, lngY, xCheck, yCheck)
                                    .lngValue3 = xCheck
                                    .lngValue4 = yCheck

                                    lngX = .lngValue5 + Kosa
                                    lngY = .lngValue6 + Kosa_Y
                                    xCheck = 0
                                    yCheck = 0
                                    Call LoteteXY(intKaiten, intCenterX, intCenterY, lngX, lngY, xCheck, yCheck)
                                    .lngValue5 = xCheck
                                    .lngValue6 = yCheck

                                    '始点・終点の座標を保存
                                    If .lngValue8 = 1 Then
                                        ' r,s keep the moved first point of a clone whose
                                        ' lngValue8 is 1. P1,Q1 keep the moved second point of the
                                        ' last matching clone. These fill the START and END point
                                        ' rows below.
                                        r = .lngValue1
                                        s = .lngValue2
                                    End If
                                    P1 = .lngValue3
                                    Q1 = .lngValue4
                                End With

                                ' 描画、データ保持
                                ZukeiZSEI.intZumenID = CShort(basFanPlanning.L_W.ZumenID)
                                intAryCnt = basCommon.SplitStringByDelimiter(ZukeiZSEI.strStrings, AryC, ",")
                                AryC(0) = CStr(basFanPlanning.L_W.ZumenID)
                                AryC(5) = CStr(basSetDuctA.mintHontaiID)
                                AryC(6) = CStr(basSetDuctA.mintBuzaiID)

                                ZukeiZSEI.strStrings = ""
                                For i = 0 To intAryCnt - 1
                                    ZukeiZSEI.strStrings = ZukeiZSEI.strStrings & AryC(i)
                                    If i <> intAryCnt - 1 Then
                                        ZukeiZSEI.strStrings = ZukeiZSEI.strStrings & ","
                                    End If
                                Next i
                                ZukeiZSEI.lngGroopNo = 8888
                                ZukeiZSEI.blnSelect = True
                                basZumen.mcolZukeis.Add(ZukeiZSEI)
                            End If
                        Next ZSEI

                        ' ZSEI ends on the first selected clone, whose size handles replace the
                        ' current ones before the repaint.
                        For Each ZSEI In basZumen.mcolZukeis
                            If ZSEI.blnSelect = True Then
                                Exit For
                            End If
                        Next ZSEI
                        'ｻｲｽﾞﾊﾝﾄﾞﾙ全開放
                        For i = 1 To basZumen.mcolSizeHandles.Count
                            basZumen.mcolSizeHandles.Remove(1)
                        Next
                        ZSEI.GetSizeHandles(basZumen.mcolSizeHandles)
                        objLead = leadMain(VcomID)
                        objLead.ForceRepaint()

                        '【部材一覧】
                        GRow = flexBuzai.FindRow(CStr(StartFlg), 1, 2, False, True, False)
                        With flexBuzai
                            'コピー先行追加
                            .Rows.Count = .Rows.Count + 1
                            CopyNo = .Rows.Count - 1
                            '列分繰り返し(枠コピー用)
                            For nn = 0 To flexBuzai.Cols.Count - 1
                                .Item(CopyNo, nn) = .Item(GRow, nn)
                            Next

                            '上記場所では同じﾃﾞｰﾀしか入らない行
                            .Item(CopyNo, 0) = basFanPlanning.L_W.ZumenID
                            .Item(CopyNo, 1) = basSetDuctA.mintHontaiID
                            .Item(CopyNo, 2) = basSetDuctA.mintBuzaiID
                        End With

                        'ポイント一覧から該当IDの行を抜き出し、ポイント一覧に行追加
                        PointRow = flexPoint.FindRow(CStr(StartFlg), 1, 0, False, True, False)
                        ' Unlike the body's point scan, this loop does not stop early and copies
                        ' every row whose column 0 equals the part ID. START rows take r,s, END
                        ' rows take P1,Q1, and any other row is set to 0,0.
                        For ii = PointRow To flexPoint.Rows.Count - 1
                            If flexPoint.Item(ii, 0) = StartFlg Then   'ラインをさがす
                                With flexPoint
                                    .Rows.Count = .Rows.Count + 1
                                    CopyNo = .Rows.Count - 1
                                    '列分繰り返し
                                    For nn = 0 To .Cols.Count - 1
                                        .Item(CopyNo, nn) = .Item(ii, nn)
                                    Next
                                    .Item(CopyNo, 0) = basSetDuctA.mintBuzaiID
                                    .Item(CopyNo, 7) = .Item(CopyNo, 7)     '色
                                    .Item(CopyNo, 10) = -1
                                    If .Item(CopyNo, 2) = "START" Then
                                        .Item(CopyNo, 3) = r
                                        .Item(CopyNo, 4) = s
                                    ElseIf .Item(CopyNo, 2) = "END" Then
                                        .Item(CopyNo, 3) = P1
                                        .Item(CopyNo, 4) = Q1
                                    Else
                                        .Item(CopyNo, 3) = 0
                                        .Item(CopyNo, 4) = 0
                                    End If
                                End With
                            End If
                        Next

                        'ID対応表に行追加
                        With flexRA1
                            .Rows.Count = .Rows.Count + 1
                            CopyNo = .Rows.Count - 1
                            ' Mapping the old part ID to the new one lets point rows that referred
                            ' to this part be redirected to its copy.
                            .Item(CopyNo, 0) = StartFlg
                            .Item(CopyNo, 1) = basSetDuctA.mintBuzaiID
                        End With

                    Case ""
                        '何もしない

                    Case Else

                        '今回のポイント項目として追加する
                        StartFlg = CShort(arySetCD(idxlin))

                        If StartFlg = 0 Then
                            GoTo LoopEnd
                        End If

                        ' 9999 adds a mapping row of 9999 to 9999 without taking a new part ID or
                        ' copying anything. The rewrite after LoopEnd also leaves point references
                        ' of 9999 as they are.
                        If StartFlg = 9999 Then '局所設置機器
                            'dummyで一行追加する
                            With flexRA1
                                .Rows.Count = .Rows.Count + 1
                                CopyNo = .Rows.Count - 1
                                .Item(CopyNo, 0) = StartFlg
                                .Item(CopyNo, 1) = StartFlg
                            End With
                        Else
                            basSetDuctA.mintBuzaiID = basSetDuctA.mintBuzaiID + 1
                            tmpBuzaiID = 0
                            ' The detail grid depends on the type: X and Y use flexBuzaiVHS and h
                            ' uses flexBuzaiKitchen, both keyed by column 1. L uses flexConn keyed
                            ' by column 0, where both columns 0 and 1 take the new part ID.
                            Select Case aryZumen(idxlin)      '(取得の種類)
                                Case "X", "Y"
                                    '部材行にｺﾋﾟｰ追加
                                    tmpBuzaiID = flexBuzaiVHS.FindRow(CStr(StartFlg), 1, 1, False, True, False)

                                    If tmpBuzaiID <> -1 Then
                                        With flexBuzaiVHS
                                            'コピー先行追加
                                            .Rows.Count = .Rows.Count + 1
                                            CopyNo = .Rows.Count - 1
                                            '列分繰り返し(枠コピー用)
                                            For nn = 0 To flexBuzaiVHS.Cols.Count - 1
                                                .Item(CopyNo, nn) = .Item(tmpBuzaiID, nn)
                                            Next

                                            '上記場所では同じﾃﾞｰﾀしか入らない行
                                            .Item(CopyNo, 0) = basSetDuctA.mintHontaiID
                                            .Item(CopyNo, 1) = basSetDuctA.mintBuzaiID
                                        End With
                                    End If

                                Case "h"
                                    '部材行にｺﾋﾟｰ追加
                                    tmpBuzaiID = flexBuzaiKitchen.FindRow(CStr(StartFlg), 1, 1, False, True, False)

                                    If tmpBuzaiID <> -1 Then
                                        With flexBuzaiKitchen
                                            'コピー先行追加
                                            .Rows.Count = .Rows.Count + 1
                                            CopyNo = .Rows.Count - 1
                                            '列分繰り返し(枠コピー用)
                                            For nn = 0 To flexBuzaiKitchen.Cols.Count - 1
                                                .Item(CopyNo, nn) = .Item(tmpBuzaiID, nn)
                                            Next

                                            '上記場所では同じﾃﾞｰﾀしか入らない行
                                            .Item(CopyNo, 0) = basSetDuctA.mintHontaiID
                                            .Item(CopyNo, 1) = basSetDuctA.mintBuzaiID
                                        End With
                                    End If

                                Case "L"
                                    tmpBuzaiID = flexConn.FindRow(CStr(StartFlg), 1, 0, False, True, False)
                                    If tmpBuzaiID <> -1 Then
                                        With flexConn
                                            'コピー先行追加
                                            .Rows.Count = .Rows.Count + 1
                                            CopyNo = .Rows.Count - 1
                                            '列分繰り返し(枠コピー用)
                                            For nn = 0 To flexConn.Cols.Count - 1
                                                .Item(CopyNo, nn) = .Item(tmpBuzaiID, nn)
                                            Next

                                            '上記場所では同じﾃﾞｰﾀしか入らない行
                                            .Item(CopyNo, 0) = basSetDuctA.mintBuzaiID
                                            .Item(CopyNo, 1) = basSetDuctA.mintBuzaiID
                                        End With
                                    End If
                            End Select

                            ''選択解除
                            For Each ZSEI In basZumen.mcolZukeis
                                If ZSEI.blnSelect = True Then
                                    ZSEI.blnSelect = False
                                End If
                            Next ZSEI

                            '【図面ＩＤ、種類】をキーに取り込む
                            For Each ZSEI In basZumen.mcolZukeis
                                ' Only the first shape whose field 6 matches is cloned here,
                                ' unlike the R case, which clones every match.
                                intAryCnt = basCommon.SplitStringByDelimiter(ZSEI.strStrings, AryC, ",")
                                If CDbl(AryC(6)) = CDbl(StartFlg) Then
                                    Exit For
                                End If
                            Next ZSEI

                            ZukeiZSEI = New Zukei
                            With ZukeiZSEI
                                .intType = ZSEI.intType
                                .lngValue1 = ZSEI.lngValue1
                                .lngValue2 = ZSEI.lngValue2
                                .lngValue3 = ZSEI.lngValue3
                                .lngValue4 = ZSEI.lngValue4
                                .lngValue5 = ZSEI.lngValue5
                                .lngValue6 = ZSEI.lngValue6
                                .lngValue7 = ZSEI.lngValue7
                                .lngValue8 = ZSEI.lngValue8
                                .sngValue9 = ZSEI.sngValue9
                                .strStrings = ZSEI.strStrings
                                .strColorCodeName = ZSEI.strColorCodeName
                                .lngKikiType = ZSEI.lngKikiType
                                .lngDsize = ZSEI.lngDsize
                                .strKigou = ZSEI.strKigou
                                .strHinban = ZSEI.strHinban
                                For i = 0 To 20
                                    ' 変換前の座標で登録
                                    .RAPointWork(i) = ZSEI.RAPointWork(i)
                                    .ConPointWork(i) = ZSEI.ConPointWork(i)
                                Next
                                .intFaceCnt_R = ZSEI.intFaceCnt_R
                                .intFaceCnt_L = ZSEI.intFaceCnt_L
                                .intFaceCnt_D = ZSEI.intFaceCnt_D
                                .intFaceCnt_U = ZSEI.intFaceCnt_U
                                .intZumenID = ZSEI.intZumenID
                                .Scale_S = ZSEI.Scale_S
                            End With

                            ''-----------------------------------------------
                            ''  取り込んだデータを移動・回転する
                            ''-----------------------------------------------
                            With ZukeiZSEI
                                ' Only the anchor pair is shifted and rotated. lngValue6 is
                                ' treated as an angle here, getting intKaiten with the same single
                                ' wrap into -180..180 as the body.
                                lngX = .lngValue1 + Kosa
                                lngY = .lngValue2 + Kosa_Y
                                xCheck = 0
                                yCheck = 0
                                Call LoteteXY(intKaiten, intCenterX, intCenterY, lngX, lngY, xCheck, yCheck)
                                .lngValue1 = xCheck
                                .lngValue2 = yCheck

                                '回転角調整
                                .lngValue6 += intKaiten
                                If .lngValue6 > 180 Then
                                    .lngValue6 = .lngValue6 - 360
                                End If
                                If .lngValue6 < -180 Then
                                    .lngValue6 = .lngValue6 + 360
                                End If
                            End With

                            ''-----------------------------------------------
                            ''  描画、データ保持
                            ''-----------------------------------------------
                            ZukeiZSEI.intZumenID = CShort(basFanPlanning.L_W.ZumenID)

                            ' As with the body, the key string is rebuilt with the sheet, body and
                            ' new part IDs, so the clone is found by its new ID.
                            intAryCnt = basCommon.SplitStringByDelimiter(ZukeiZSEI.strStrings, AryC, ",")
                            AryC(0) = CStr(basFanPlanning.L_W.ZumenID)
                            AryC(5) = CStr(basSetDuctA.mintHontaiID)
                            AryC(6) = CStr(basSetDuctA.mintBuzaiID)

                            ZukeiZSEI.strStrings = ""
                            For i = 0 To intAryCnt - 1
                                ZukeiZSEI.strStrings = ZukeiZSEI.strStrings & AryC(i)
                                If i <> intAryCnt - 1 Then
                                    ZukeiZSEI.strStrings = ZukeiZSEI.strStrings & ","
                                End If
                            Next i
                            ZukeiZSEI.lngGroopNo = 8888
                            ZukeiZSEI.blnSelect = True
                            basZumen.mcolZukeis.Add(ZukeiZSEI)

                            ' The new clone is the only selected shape, so ZSEI lands on it. The
                            ' point positions below are read from its RAPointWork.
                            For Each ZSEI In basZumen.mcolZukeis
                                If ZSEI.blnSelect = True Then
                                    Exit For
                                End If
                            Next ZSEI

                            'ｻｲｽﾞﾊﾝﾄﾞﾙ全開放
                            For i = 1 To basZumen.mcolSizeHandles.Count
                                basZumen.mcolSizeHandles.Remove(1)
                            Next
                            '--------------------------
                            'サイズハンドルを追加する
                            '--------------------------
                            ZSEI.GetSizeHandles(basZumen.mcolSizeHandles)
                            objLead = leadMain(VcomID)
                            objLead.ForceRepaint()

                            '【部材一覧】
                            GRow = flexBuzai.FindRow(CStr(StartFlg), 1, 2, False, True, False)
                            With flexBuzai
                                'コピー先行追加
                                .Rows.Count = .Rows.Count + 1
                                CopyNo = .Rows.Count - 1
                                '列分繰り返し(枠コピー用)
                                For nn = 0 To flexBuzai.Cols.Count - 1
                                    .Item(CopyNo, nn) = .Item(GRow, nn)
                                Next

                                '上記場所では同じﾃﾞｰﾀしか入らない行
                                .Item(CopyNo, 0) = basFanPlanning.L_W.ZumenID
                                .Item(CopyNo, 1) = basSetDuctA.mintHontaiID
                                .Item(CopyNo, 2) = basSetDuctA.mintBuzaiID
                            End With

                            'ポイント一覧から該当IDの行を抜き出し、ポイント一覧に行追加
                            PointRow = flexPoint.FindRow(CStr(StartFlg), 1, 0, False, True, False)
                            ' As with the body, the scan stops at the first row with another ID.
                            ' Each copied point takes its position from the new clone's
                            ' RAPointWork, matched by the 1-based number in column 1.
                            For ii = PointRow To flexPoint.Rows.Count - 1
                                If flexPoint.Item(ii, 0) = StartFlg Then   'ラインをさがす
                                    With flexPoint
                                        '行数を追加する
                                        .Rows.Count = .Rows.Count + 1
                                        CopyNo = .Rows.Count - 1
                                        '列分繰り返し
                                        For nn = 0 To .Cols.Count - 1
                                            .Item(CopyNo, nn) = .Item(ii, nn)
                                        Next
                                        .Item(CopyNo, 0) = basSetDuctA.mintBuzaiID
                                        .Item(CopyNo, 7) = .Item(CopyNo, 7)
                                        .Item(CopyNo, 10) = -1

                                        For i = 0 To 20
                                            '部材ID⇔行 比較
                                            If ZSEI.RAPointWork(i).X <> 0 Then
                                                If .Item(CopyNo, 1) = i + 1 Then
                                                    .Item(CopyNo, 3) = ZSEI.RAPointWork(i).X
                                                    .Item(CopyNo, 4) = ZSEI.RAPointWork(i).Y
                                                End If
                                            End If
                                        Next
                                    End With
                                Else
                                    Exit For
                                End If
                            Next

                            'ID対応表に行追加
                            With flexRA1
                                .Rows.Count = .Rows.Count + 1
                                CopyNo = .Rows.Count - 1
                                .Item(CopyNo, 0) = StartFlg
                                .Item(CopyNo, 1) = basSetDuctA.mintBuzaiID
                            End With
                        End If

                End Select
            Next idxlin
        Next mCol
' Reached after all groups are done, or early through GoTo when a part ID of 0 is met.
LoopEnd:

        ''-------------------------------------------------------------------------
        'ポイント一覧の参照IDを貼り付け後の部材IDに置き換える
        ''-------------------------------------------------------------------------
        lngOldID = 0
        lngNewID = 0
        ' Only rows marked -1 by this paste are rewritten, and column 10 is reset to 0 so a later
        ' paste leaves them alone. Example: a copied row referring to part 57, mapped to 102, now
        ' refers to 102. A reference missing from flexRA1 becomes 0.
        For CopyNo = 1 To flexPoint.Rows.Count - 1
            If flexPoint.Item(CopyNo, 10) = -1 Then
                lngOldID = flexPoint.Item(CopyNo, 7)
                If lngOldID <> 9999 Then
                    lngNewID = 0
                    For ii = 1 To flexRA1.Rows.Count - 1
                        If basCommon.CLngSafty(flexRA1.Item(ii, 0)) = lngOldID Then
                            lngNewID = basCommon.CLngSafty(flexRA1.Item(ii, 1))
                            Exit For
                        End If
                    Next
                    flexPoint.Item(CopyNo, 7) = lngNewID
                    flexPoint.Item(CopyNo, 10) = 0
                End If
            End If
        Next

        '貼り付けた図形の範囲を求める
        Temp_Min_X = 9999
        Temp_Min_Y = 9999
        Temp_Max_X = 0
        Temp_Max_Y = 0
        ' flexRA0 is cleared to its header and given six columns: handle type, handle X/Y, the
        ' shape's key string and its anchor X/Y.
        flexRA0.Rows.Count = 1
        flexRA0.Cols.Count = 6

        ' Every group-8888 shape is selected and its paste handles are gathered into a fresh
        ' collection by GetSizeHandlesPaste. Each handle is logged to flexRA0, but only Fixed
        ' handles widen the bounding box.
        For Each ZSEI In basZumen.mcolZukeis
            If ZSEI.lngGroopNo = 8888 Then
                ZSEI.blnSelect = True
                mcolSize = New Collection
                RAItem = Nothing

                For i = 1 To mcolSize.Count
                    mcolSize.Remove(1)
                Next

                ZSEI.GetSizeHandlesPaste(mcolSize)

                For Each RAItem In mcolSize
                    flexRA0.Rows.Count = flexRA0.Rows.Count + 1
                    CopyNo = flexRA0.Rows.Count - 1

                    flexRA0.Item(CopyNo, 0) = RAItem.strType
                    flexRA0.Item(CopyNo, 1) = RAItem.lngX
                    flexRA0.Item(CopyNo, 2) = RAItem.lngY
                    flexRA0.Item(CopyNo, 3) = ZSEI.strStrings
                    flexRA0.Item(CopyNo, 4) = ZSEI.lngValue1
                    flexRA0.Item(CopyNo, 5) = ZSEI.lngValue2

                    Select Case RAItem.strType
                        Case "Fixed"
                            ' Example: Fixed handles at 50,40 and 300,220 give a box from 50,40 to
                            ' 300,220. The 9999 start only holds while the handles lie below it.
                            If Temp_Min_X > RAItem.lngX Then
                                Temp_Min_X = CShort(RAItem.lngX)
                            End If
                            If Temp_Min_Y > RAItem.lngY Then
                                Temp_Min_Y = CShort(RAItem.lngY)
                            End If
                            If Temp_Max_X < RAItem.lngX Then
                                Temp_Max_X = CShort(RAItem.lngX)
                            End If
                            If Temp_Max_Y < RAItem.lngY Then
                                Temp_Max_Y = CShort(RAItem.lngY)
                            End If
                    End Select
                Next
            End If
        Next ZSEI

        '貼り付け範囲を画面座標に変換
        basZumen.gintPaste_Left = basZumen.m2tX(Temp_Min_X)
        basZumen.gintPaste_Top = basZumen.m2tY(Temp_Min_Y)
        ' Width and height are taken as the difference of the converted edges. The box is kept in
        ' screen units for later paste handling.
        basZumen.gintPaste_Width = basZumen.m2tX(Temp_Max_X) - basZumen.m2tX(Temp_Min_X)
        basZumen.gintPaste_Height = basZumen.m2tY(Temp_Max_Y) - basZumen.m2tY(Temp_Min_Y)

        '枠を作成
        ZSEI = New Zukei
        ' The frame is a type 0 shape with its top-left in lngValue1/2, its width and height in
        ' lngValue5/6, and lime as an OLE colour in lngValue3. The 8888 tag groups it with the
        ' pasted shapes, and its handles replace those set earlier.
        ZSEI.intType = 0
        ZSEI.lngValue1 = Temp_Min_X
        ZSEI.lngValue2 = Temp_Min_Y
        ZSEI.lngValue5 = CShort(Temp_Max_X - Temp_Min_X)
        ZSEI.lngValue6 = CShort(Temp_Max_Y - Temp_Min_Y)
        ZSEI.lngValue3 = ColorTranslator.ToOle(Color.Lime)

        ZSEI.blnSelect = True
        ZSEI.lngGroopNo = 8888
        ZSEI.intZumenID = CShort(basFanPlanning.L_W.ZumenID)  '作成中の用紙ID
        basZumen.mcolZukeis.Add(ZSEI)
        'サイズハンドル全開放
        For i = 1 To basZumen.mcolSizeHandles.Count
            basZumen.mcolSizeHandles.Remove(1)
        Next
        '--------------------------
        'サイズハンドルを追加する
        '--------------------------
        ZSEI.GetSizeHandles(basZumen.mcolSizeHandles)

        mLeft = Temp_Min_X
        mTop = Temp_Min_Y
        mRight = Temp_Max_X
        mBottom = Temp_Max_Y

        '用紙からはみ出した場合は移動する
        lngX = 0
        lngY = 0
        ' lngX and lngY become the shift that brings the box back onto the bitmap. When both left
        ' and right edges are over, the right-edge shift assigned later is kept, and likewise
        ' bottom over top. Example: left -30 gives lngX 30, and a right edge at 1050 on a
        ' 1000-wide bitmap gives lngX -50.
        If mLeft < 0 Or mTop < 0 _
            Or mRight > objLead.BitmapWidth _
            Or mBottom > objLead.BitmapHeight Then

            If mLeft < 0 Then
                lngX = -1 * mLeft
            End If

            If mTop < 0 Then
                lngY = -1 * mTop
            End If

            If mRight > objLead.BitmapWidth Then
                lngX = CInt(-1 * (mRight - objLead.BitmapWidth))
            End If

            If mBottom > objLead.BitmapHeight Then
                lngY = CInt(-1 * (mBottom - objLead.BitmapHeight))
            End If

            '移動する(8888移動)
            Move_8888(lngX, lngY)

            '座標値を補正する
            If mLeft < 0 Then
                ' The four correction blocks have mutually exclusive conditions, so the box bounds
                ' are shifted by lngX and lngY exactly once. This keeps them in line with the
                ' moved shapes for the mouse position below.
                Temp_Min_X += lngX
                Temp_Max_X += lngX
                Temp_Min_Y += lngY
                Temp_Max_Y += lngY
            End If

            If mTop < 0 And Not mLeft < 0 Then
                Temp_Min_X += lngX
                Temp_Max_X += lngX
                Temp_Min_Y += lngY
                Temp_Max_Y += lngY
            End If

            If mRight > objLead.BitmapWidth And Not (mLeft < 0 Or mTop < 0) Then
                Temp_Min_X += lngX
                Temp_Max_X += lngX
                Temp_Min_Y += lngY
                Temp_Max_Y += lngY
            End If

            If mBottom > objLead.BitmapHeight And Not (mLeft < 0 Or mTop < 0 Or mRight > objLead.BitmapWidth) Then
                Temp_Min_X += lngX
                Temp_Max_X += lngX
                Temp_Min_Y += lngY
                Temp_Max_Y += lngY
            End If
        End If

        'セレクトモードに切り替える（多重貼り付け対策）
        basZumen.ChangeMode(0)

        'Undo用に貼り付け内容を保存する
        strFile = basFanPlanning.gIni.strWorkFolder & "\UndoPaste.xls"
        ' Previous undo files are deleted before writing. flexRA0 keeps this paste's handle list
        ' and flexRA1 its old-to-new ID map, so only the latest paste is stored.
        If System.IO.File.Exists(strFile) Then
            System.IO.File.Delete(strFile)
        End If
        flexRA0.SaveExcel(strFile, "Paste", CType(51, FileFlags))

        strFile = basFanPlanning.gIni.strWorkFolder & "\UndoPasteID.xls"
        If System.IO.File.Exists(strFile) Then
            System.IO.File.Delete(strFile)
        End If
        flexRA1.SaveExcel(strFile, "PasteID", CType(51, FileFlags))

        '----------------------------------------------
        '貼り付けした場所にマウスを移動
        '----------------------------------------------
        dX = CInt(Temp_Min_X + ((Temp_Max_X - Temp_Min_X) / 2))
        ' Both centres use CInt, which rounds halves to even. Example: Min 100 and Max 301 give
        ' 200.5, so dX becomes 200.
        dy = CInt(Temp_Min_Y + ((Temp_Max_Y - Temp_Min_Y) / 2))

        ' The box centre is turned into display coordinates by dividing by the
        ' source-to-destination width ratio and adding the display offset. Example: centre X 200
        ' with SrcWidth 2000 and DstWidth 1000 gives mag 2 and dX 100 plus DstLeft.
        mag = objLead.SrcWidth / objLead.DstWidth
        dX = CInt(dX / mag + objLead.DstLeft)
        dy = CInt(dy / mag + objLead.DstTop)

        ' The mouse-down is sent at the pasted centre only after ChangeMode(0), so the sheet
        ' handles it in select mode with the pasted group selected.
        basZumen.LEAD_MouseDown(1, 0, dX, dy)

        'アクセスされた本体が部材一覧に存在するかチェック
        Call Check_HontID()
    End Sub

End Class
