' Checks this dialog's box-size and connection-port entries when OK is pressed. Only if every
' check passes does it write the result back to the selected figure in mcolZukeis and to frmMain's
' flexBuzai, flexPoint and flexBuzaiKitchen grids. The figure's comma-separated attribute string
' supplies the member ID (field 6) used to find grid rows and the part number (field 7). After
' SetKitchenSizeforZukei recalculates the figure, its work points with a positive X are copied
' into flexSetuzoku columns 12 and 13 and into freshly rebuilt flexPoint rows. Those rows must
' exist before partner points, linked duct figures and connection links are updated, and the
' kitchen values are written last.
Partial Public Class frmPropK
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Validation runs in a fixed order: exactly one used port, then block A sizes, then B and its
    ''' overlap with A, then C and its overlap with B. The first failure shows a message, puts focus
    ''' on the grid cell concerned and returns with the dialog still open.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        '********************************************************************************
        '処理概要   : 各入力項目のエラーをチェックし、OKの場合、設定データを返す
        '********************************************************************************

        '--------------------------------------------------------------
        ' 宣言部
        '--------------------------------------------------------------
        Dim intSetBuzaiIndex As Short           ' 設定対象の部材番号（其々の部材着目時と違うので）
        Dim intPointInsPoint As Short           ' 入力場所
        Dim intPCntIns As Short                 ' 部材接続口数
        Dim JikuPtCnt As Short                  ' 軸数+接続口数のカウント

        ' ii and jj hold the partner member ID and partner point number, read from flexSetuzoku
        ' columns 9 and 10 in the link loops below.
        Dim i, j, k, ii, jj As Short
        Dim lngType As Short
        JikuPtCnt = 0
        intPointInsPoint = 0
        ' Zero-based index into frmMain.leadMain, used for the repaint after resizing.
        intSetBuzaiIndex = L_W.ZumenID - 1

        '--------------------------------------------------------------
        '取得した属性データが既に画図されたものの場合はデータから属性を読込む
        '--------------------------------------------------------------
        Dim sel As Zukei = Nothing
        Dim objzuk As Zukei = Nothing
        lngType = 999
        Dim strValue As String = ""
        Dim strStrings() As String = {}
        Dim strStrings1() As String = {}
        Dim strIDs As Short  'ダクトID
        ' Stops at the first figure whose blnSelect is set; that figure is the one edited and
        ' saved by the rest of this handler.
        For Each sel In mcolZukeis
            If sel.blnSelect Then
                lngType = sel.intType
                Exit For
            End If
        Next
        '属性分割数の取得
        Dim intVariableCnt As Short
        ' Attribute fields of the selected figure: index 1 goes to flexBuzai column 4, index 6 is
        ' the member ID and index 7 is the part number.
        intVariableCnt = SplitStringByDelimiter(sel.strStrings, strStrings, ",")
        ' A string with one field or fewer cannot be edited here, so the dialog closes without
        ' saving and without setting mintCloseMode.
        If intVariableCnt <= 1 Then
            sel = Nothing
            Me.Close() : Exit Sub
        ElseIf intVariableCnt = 10 Then
            ' A ten-field string gets a trailing comma and is split again; whatever count this
            ' second split returns is the number of fields the part-number rebuild below joins
            ' back.
            sel.strStrings = sel.strStrings & ","
            intVariableCnt = SplitStringByDelimiter(sel.strStrings, strStrings, ",")
        End If

        '--------------------------------------------------------------
        '入力されたデータのエラーをチェックし、エラーでない場合データを記憶
        '--------------------------------------------------------------
        '変数初期化
        intPCntIns = 0
        ' The box layout decides how many flexSetuzoku rows are checked and which blocks are
        ' validated: 9 rows for blocks A, B and C, 6 for A and B, 3 for A alone. The same choice
        ' is stored as 0, 1 or 2 in flexBuzaiKitchen column 16.
        If optBox_0.Checked Then
            intPCntIns = 9
        ElseIf optBox_1.Checked Then
            intPCntIns = 6
        Else
            intPCntIns = 3
        End If

        '※必ず1つは接続口だから
        Dim intPKeysCount As Short      ' 接続口数のカウント用
        intPKeysCount = 0
        ' Counts rows 1 to intPCntIns whose column 7 (unused) box is clear. Exactly one such row
        ' is accepted, and rows beyond intPCntIns are not counted.
        For intPointInsPoint = 1 To intPCntIns
            If flexSetuzoku.Item(intPointInsPoint, 7) = False Then intPKeysCount = intPKeysCount + 1
        Next intPointInsPoint
        If intPKeysCount = 0 Then
            MsgBox("接続口は 1つ必要です。" & vbCrLf & "　「未使用」のチェック状態を確認してください。" _
            , MsgBoxStyle.Information, "「未使用」確認")
            ' Focus goes to row 1, column 7 so the user can correct the unused flags.
            flexSetuzoku.Row = 1 : flexSetuzoku.Col = 7
            flexSetuzoku.Focus()
            Exit Sub
        ElseIf intPKeysCount > 1 Then
            MsgBox("接続口が " & intPKeysCount & "個" & " 設定されています。" & vbCrLf _
                & "　「未使用」のチェック状態を確認してください。" & vbCrLf _
                & "　　（接続口は 1つです）" _
            , MsgBoxStyle.Information, "「未使用」確認")
            flexSetuzoku.Row = 1 : flexSetuzoku.Col = 7
            flexSetuzoku.Focus()
            Exit Sub
        Else
            '呼び出し元変数への値セット
            mintSizeW_A = CIntSafty(flexBoxSize.Item(BoxSizeRow.Width, BoxSizeCol.A))
            mintSizeD_A = CIntSafty(flexBoxSize.Item(BoxSizeRow.Length, BoxSizeCol.A))
            mintSizeW_B = CIntSafty(flexBoxSize.Item(BoxSizeRow.Width, BoxSizeCol.B))
            mintSizeD_B = CIntSafty(flexBoxSize.Item(BoxSizeRow.Length, BoxSizeCol.B))
            mintLength_B = CIntSafty(flexBoxSize.Item(BoxSizeRow.Distance, BoxSizeCol.B))
            mintSizeW_C = CIntSafty(flexBoxSize.Item(BoxSizeRow.Width, BoxSizeCol.C))
            mintSizeD_C = CIntSafty(flexBoxSize.Item(BoxSizeRow.Length, BoxSizeCol.C))
            mintLength_C = CIntSafty(flexBoxSize.Item(BoxSizeRow.Distance, BoxSizeCol.C))
            ' Limits in mm: 300 for the width and depth of each block used, and 100 for the
            ' overlap between neighbouring blocks.
            Dim intSizeW_Kot As Short = 300   ' 幅サイズの最低値
            Dim intSizeD_Kot As Short = 300   ' 奥行きサイズの最低値
            Dim intLap_Kot As Short = 100  ' 重なり幅の最低値

            ' Start and end of the reference block in an overlap check.
            Dim intAb_B As Short = 0 '始点から終点まで
            Dim intAb_T As Short = 0 '始点から終点まで
            ' Start and end of the block compared against the reference block.
            Dim int_TmpAb_B As Short = 0 '比較用
            Dim int_TmpAb_T As Short = 0 '比較用


            ' Block A is checked for every layout; B and C only when the layout uses them, so
            ' their cells are ignored for smaller layouts.
            If mintSizeW_A < intSizeW_Kot Then
                MsgBox("Ａブロック 横サイズの最小値は " & intSizeW_Kot & "mm です。" _
                , MsgBoxStyle.Information, "サイズチェック")
                flexBoxSize.Row = 1 : flexBoxSize.Col = 1
                flexBoxSize.Focus()
                Exit Sub
            ElseIf mintSizeD_A < intSizeD_Kot Then
                MsgBox("Ａブロック 縦サイズの最小値は " & intSizeW_Kot & "mm です。" _
                , MsgBoxStyle.Information, "サイズチェック")
                flexBoxSize.Row = 2 : flexBoxSize.Col = 1
                flexBoxSize.Focus()
                Exit Sub
            End If
            If intPCntIns > 3 Then
                If mintSizeW_B < intSizeW_Kot Then
                    MsgBox("Ｂブロック 横サイズの最小値は " & intSizeW_Kot & "mm です。" _
                    , MsgBoxStyle.Information, "サイズチェック")
                    flexBoxSize.Row = 1 : flexBoxSize.Col = 2
                    flexBoxSize.Focus()
                    Exit Sub
                ElseIf mintSizeD_B < intSizeD_Kot Then
                    MsgBox("Ｂブロック 縦サイズの最小値は " & intSizeW_Kot & "mm です。" _
                    , MsgBoxStyle.Information, "サイズチェック")
                    flexBoxSize.Row = 2 : flexBoxSize.Col = 2
                    flexBoxSize.Focus()
                    Exit Sub
                End If

                '重なり判定処理
                intAb_B = 0
                ' A spans 0 to its depth and B spans Length_B to Length_B + D_B, and both
                ' end-minus-start differences must reach 100. Example: D_A 600, Length_B 550, D_B
                ' 400 gives 950 - 0 = 950 but 600 - 550 = 50, so the check fails; with Length_B
                ' 400 the second difference is 200 and it passes.
                intAb_T = mintSizeD_A
                int_TmpAb_B = mintLength_B
                int_TmpAb_T = mintSizeD_B + mintLength_B
                If (int_TmpAb_T - intAb_B) < intLap_Kot _
                    Or (intAb_T - int_TmpAb_B) < intLap_Kot Then
                    MsgBox("ＡブロックとＢブロックの重なりの最小値は " & intLap_Kot & "mm です。" & vbCrLf _
                        & "　「上下」の値を確認してください。" _
                    , MsgBoxStyle.Information, "サイズチェック")
                    flexBoxSize.Row = 3 : flexBoxSize.Col = 2
                    flexBoxSize.Focus()
                    Exit Sub
                End If
            End If
            If intPCntIns > 6 Then
                If mintSizeW_C < intSizeW_Kot Then
                    MsgBox("Ｃブロック 横サイズの最小値は " & intSizeW_Kot & "mm です。" _
                    , MsgBoxStyle.Information, "サイズチェック")
                    flexBoxSize.Row = 1 : flexBoxSize.Col = 3
                    flexBoxSize.Focus()
                    Exit Sub
                ElseIf mintSizeD_C < intSizeD_Kot Then
                    MsgBox("Ｃブロック 縦サイズの最小値は " & intSizeW_Kot & "mm です。" _
                    , MsgBoxStyle.Information, "サイズチェック")
                    flexBoxSize.Row = 2 : flexBoxSize.Col = 3
                    flexBoxSize.Focus()
                    Exit Sub
                End If

                '重なり判定処理
                intAb_B = mintLength_B
                ' Same test between B (Length_B to Length_B + D_B) and C (Length_C to Length_C +
                ' D_C), so C's offset is on the same scale as B's. Example: Length_B 400, D_B 400,
                ' Length_C 700, D_C 300 gives 1000 - 400 = 600 and 800 - 700 = 100, which just
                ' passes.
                intAb_T = mintSizeD_B + mintLength_B
                int_TmpAb_B = mintLength_C
                int_TmpAb_T = mintSizeD_C + mintLength_C
                If (int_TmpAb_T - intAb_B) < intLap_Kot _
                    Or (intAb_T - int_TmpAb_B) < intLap_Kot Then
                    MsgBox("ＢブロックとＣブロックの重なりの最小値は " & intLap_Kot & "mm です。" & vbCrLf _
                        & "　「上下」の値を確認してください。" _
                    , MsgBoxStyle.Information, "サイズチェック")
                    flexBoxSize.Row = 3 : flexBoxSize.Col = 3
                    flexBoxSize.Focus()
                    Exit Sub
                End If
            End If

            ' Only when mstrHinban differs from the value kept in lblHinban.Tag are the figure's
            ' part data and the flexBuzai part columns rewritten and frmMain.mintDuctCalc reset.
            If mstrHinban <> lblHinban.Tag Then
                '品番が変わった場合は、ダクト面積計算自動計算を行う【2007-10-28】
                frmMain.mintDuctCalc = 0
                Dim iIndex As Short
                iIndex = 0

                '--------------------------------------------------------------
                '部材接続口属性更新
                '--------------------------------------------------------------
                sel.lngKikiType = MintKikiType 'フレキによってDサイズが隠し項目より参照するので、フレキの時、初期化される【2011-03-17】
                sel.lngDsize = MintDsize_D
                sel.strHinban = mstrHinban
                ' The part number replaces field 7 and the fields are joined back with a comma
                ' between each pair, none after the last, so the field count is unchanged.
                strStrings(7) = mstrHinban
                sel.strStrings = ""
                For i = 0 To (intVariableCnt - 1)
                    sel.strStrings = sel.strStrings & strStrings(i)
                    If i = intVariableCnt - 1 Then
                    Else
                        sel.strStrings = sel.strStrings & ","
                    End If
                Next i
                ' Every flexBuzai row whose column 2 equals the member ID gets field 1, the new
                ' part number and the D size, not just the first match.
                strIDs = CIntSafty(strStrings(6))
                Dim i2 As Short
                i2 = 1
                For iIndex = 1 To frmMain.flexBuzai.Rows.Count - 1
                    If frmMain.flexBuzai.Item(iIndex, 2) = strIDs Then

                        frmMain.flexBuzai.Item(iIndex, 4) = strStrings(1)
                        frmMain.flexBuzai.Item(iIndex, 3) = mstrHinban
                        frmMain.flexBuzai.Item(iIndex, 8) = MintDsize_D
                    End If
                Next
            End If


            ' All 20 work points are zeroed and the form's ConPointWork entries copied into the
            ' figure before SetKitchenSizeforZukei, so any positive X read afterwards comes from
            ' that call.
            For i = 0 To 19
                sel.RAPointWork(i).X = 0
                sel.RAPointWork(i).Y = 0
                sel.ConPointWork(i) = ConPointWork(i)
            Next i

            ' W and D start at 0; after the call W is stored as mintLength and D as mintWidth,
            ' which later go to flexBuzaiKitchen columns 3 and 2.
            Dim W, D As Short
            W = 0 : D = 0
            ' gintKitchenImageSw is zeroed before the size calculation and again before the
            ' repaint.
            gintKitchenImageSw = 0
            SetKitchenSizeforZukei(W, D, mintSizeD_A, mintSizeW_A, mintSizeD_B, mintSizeW_B, mintSizeD_C, mintSizeW_C, mintLength_B, mintLength_C, sel.intFaceCnt_R, sel.intFaceCnt_L, sel.intFaceCnt_D, sel.intFaceCnt_U, sel.ConPointWork, sel)
            mintLength = W
            mintWidth = D
            '表示更新
            k = 0
            gintKitchenImageSw = 0
            ' Redraws the figure's drawing after its size and points have changed.
            frmMain.leadMain(intSetBuzaiIndex).ForceRepaint()
            ' flexSetuzoku row k+1 pairs with work point k, so rows 1 to 20 are visited; rows
            ' whose point has X of 0 keep their old coordinates in columns 12 and 13.
            intPointInsPoint = 1

            '設定接続口数を超えるレベル分は接続口情報を空白にする
            '自動スライド意外は更新しない
            For k = 0 To 19
                If sel.RAPointWork(k).X > 0 Then
                    flexSetuzoku.Item(intPointInsPoint, 12) = sel.RAPointWork(k).X
                    flexSetuzoku.Item(intPointInsPoint, 13) = sel.RAPointWork(k).Y
                End If
                intPointInsPoint = intPointInsPoint + 1
            Next k

            ' 既存の同じIDの部材ポイント情報を削除する
            For k = frmMain.flexPoint.Rows.Count - 1 To 1 Step -1
                ' Removes this member's old point rows, walking from the last row up so a removal
                ' does not shift rows still to be visited.
                If frmMain.flexPoint.Item(k, 0) = dintBuzaiID Then
                    frmMain.flexPoint.RemoveItem(k)
                End If
            Next k

            ' 部材ポイントコレクションへの書き込み
            For i = 0 To 19
                ' Only points with a positive X get a new row. Column 1 is the 1-based point
                ' number, and columns 7 to 9 take the link target from columns 9 to 11 of the
                ' matching flexSetuzoku row.
                k = i + 1
                If sel.RAPointWork(i).X > 0 Then
                    frmMain.flexPoint.Rows.Count += 1
                    intPointInsPoint = frmMain.flexPoint.Rows.Count - 1
                    frmMain.flexPoint.Item(intPointInsPoint, 0) = dintBuzaiID
                    frmMain.flexPoint.Item(intPointInsPoint, 1) = i + 1
                    frmMain.flexPoint.Item(intPointInsPoint, 2) = sel.strKigou     '図形記号
                    frmMain.flexPoint.Item(intPointInsPoint, 3) = sel.RAPointWork(i).X
                    frmMain.flexPoint.Item(intPointInsPoint, 4) = sel.RAPointWork(i).Y
                    frmMain.flexPoint.Item(intPointInsPoint, 5) = sel.ConPointWork(i).Syu
                    frmMain.flexPoint.Item(intPointInsPoint, 6) = sel.ConPointWork(i).Dsize
                    frmMain.flexPoint.Item(intPointInsPoint, 7) = flexSetuzoku.Item(k, 9)
                    frmMain.flexPoint.Item(intPointInsPoint, 8) = flexSetuzoku.Item(k, 10)
                    frmMain.flexPoint.Item(intPointInsPoint, 9) = flexSetuzoku.Item(k, 11)
                End If
            Next i

            ' Hold the partner point's coordinates from before the move, used to find duct figures
            ' drawn from that old position.
            Dim intCal_X As Short
            Dim intCal_Y As Short
            intCal_X = 0 : intCal_Y = 0

            Dim i2b As Short
            For i2b = 1 To flexSetuzoku.Rows.Count - 1
                ' A positive column 9 means the row is linked to another member's point; that
                ' partner point is moved onto this row's new coordinates from columns 12 and 13.
                If flexSetuzoku.Item(i2b, 9) > 0 Then
                    ii = CShort(flexSetuzoku.Item(i2b, 9))
                    jj = CShort(flexSetuzoku.Item(i2b, 10))
                    For j = 1 To frmMain.flexPoint.Rows.Count - 1
                        If (frmMain.flexPoint.Item(j, 0) = ii) _
                        And (frmMain.flexPoint.Item(j, 1) = jj) Then
                            ' Saved before the overwrite, because the figure match below needs the
                            ' old position.
                            intCal_X = CShort(frmMain.flexPoint.Item(j, 3))
                            intCal_Y = CShort(frmMain.flexPoint.Item(j, 4))
                            frmMain.flexPoint.Item(j, 3) = flexSetuzoku.Item(i2b, 12)
                            frmMain.flexPoint.Item(j, 4) = flexSetuzoku.Item(i2b, 13)

                            For Each objzuk In mcolZukeis
                                ' Reuses intVariableCnt; the selected figure's earlier count is no
                                ' longer read after the part-number rebuild.
                                intVariableCnt = SplitStringByDelimiter(objzuk.strStrings, strStrings1, ",")
                                If intVariableCnt > 1 Then

                                    ' Figures whose field 6 equals the partner ID are checked at
                                    ' their first point (lngValue1, lngValue2), then at their
                                    ' second (lngValue3, lngValue4). Exit For leaves the figure
                                    ' loop at the first match, so at most one endpoint of one
                                    ' figure moves per partner point.
                                    If strStrings1(6) = ii Then ' 図形IDで比較（ダクトの略図）
                                        ' 移動前の座標とポイントコレクションの座標が一致する場合、座標を更新する
                                        ' レベル１
                                        If (intCal_X = objzuk.lngValue1) And (intCal_Y = objzuk.lngValue2) Then
                                            objzuk.lngValue1 = frmMain.flexPoint.Item(j, 3)
                                            objzuk.lngValue2 = frmMain.flexPoint.Item(j, 4)
                                            Exit For
                                        End If
                                        ' レベル２
                                        If (intCal_X = objzuk.lngValue3) And (intCal_Y = objzuk.lngValue4) Then
                                            objzuk.lngValue3 = frmMain.flexPoint.Item(j, 3)
                                            objzuk.lngValue4 = frmMain.flexPoint.Item(j, 4)
                                            Exit For
                                        End If
                                    End If
                                End If
                            Next
                            objzuk = Nothing

                        End If
                    Next j
                End If
            Next i2b

            For i2b = 1 To flexSetuzoku.Rows.Count - 1
                ' For rows with column 6 checked, the link is dropped on both sides: the partner
                ' point's own target is cleared, and so is the target of any point that points at
                ' that partner point.
                If flexSetuzoku.Item(i2b, 6) = True Then
                    ii = CShort(flexSetuzoku.Item(i2b, 9))
                    jj = CShort(flexSetuzoku.Item(i2b, 10))
                    For j = 1 To frmMain.flexPoint.Rows.Count - 1
                        If (frmMain.flexPoint.Item(j, 0) = ii) _
                        And (frmMain.flexPoint.Item(j, 1) = jj) Then
                            ''＜＜相手側設定＞＞
                            ' 接続先未定
                            frmMain.flexPoint.Item(j, 7) = 0
                            frmMain.flexPoint.Item(j, 8) = 0
                            frmMain.flexPoint.Item(j, 9) = ""
                        End If
                        If (frmMain.flexPoint.Item(j, 7) = ii) _
                        And (frmMain.flexPoint.Item(j, 8) = jj) Then
                            ' 接続先未定
                            frmMain.flexPoint.Item(j, 7) = 0
                            frmMain.flexPoint.Item(j, 8) = 0
                            frmMain.flexPoint.Item(j, 9) = ""
                        End If
                    Next j
                End If
            Next i2b

            '内部接続を再設定しないといけないデータの場合対応  【2006-06-02】
            For i2b = 1 To flexSetuzoku.Rows.Count - 1
                ' This pass runs after the point rows are rebuilt, so it overrides the link
                ' columns copied from flexSetuzoku; column 8 of the row holds this member's own
                ' point number.
                ii = CShort(flexSetuzoku.Item(i2b, 9))
                jj = CShort(flexSetuzoku.Item(i2b, 10))

                ' An unused port is detached from its partner, and its own point is linked to 9999
                ' / 0 / "Z", the Z-point setting also tested below.
                If flexSetuzoku.Item(i2b, 7) = True Then
                    For j = 1 To frmMain.flexPoint.Rows.Count - 1
                        If (frmMain.flexPoint.Item(j, 0) = ii) _
                        And (frmMain.flexPoint.Item(j, 1) = jj) Then
                            ''＜＜相手側設定＞＞
                            ' 接続先未定
                            frmMain.flexPoint.Item(j, 7) = 0
                            frmMain.flexPoint.Item(j, 8) = 0
                            frmMain.flexPoint.Item(j, 9) = ""
                        End If

                        '自分
                        If (frmMain.flexPoint.Item(j, 0) = dintBuzaiID) _
                        And (frmMain.flexPoint.Item(j, 1) = flexSetuzoku.Item(i2b, 8)) Then
                            ' 接続先Z点
                            frmMain.flexPoint.Item(j, 7) = 9999
                            frmMain.flexPoint.Item(j, 8) = 0
                            frmMain.flexPoint.Item(j, 9) = "Z"
                        End If
                    Next j
                Else
                    ' A used port whose partner ID is still 9999 loses its Z setting: this
                    ' member's matching point gets 0, 0 and an empty label.
                    If ii = 9999 Then
                        'Z点用の設定のクリア
                        For j = 1 To frmMain.flexPoint.Rows.Count - 1
                            If frmMain.flexPoint.Item(j, 0) = dintBuzaiID Then
                                If frmMain.flexPoint.Item(j, 1) = flexSetuzoku.Item(i2b, 8) Then
                                    'Z点用の設定クリア 【2011-04-01】
                                    frmMain.flexPoint.Item(j, 7) = 0
                                    frmMain.flexPoint.Item(j, 8) = 0
                                    frmMain.flexPoint.Item(j, 9) = ""
                                End If
                            End If
                        Next j
                    End If
                End If
            Next i2b


            Dim intDIndex As Short
            strIDs = CIntSafty(strStrings(6))
            ' FindRow searches column 2 from row 1 for the member ID as text. The floor text goes
            ' to column 12 and, only when a list item is selected, its 1-based index goes to
            ' column 20.
            intDIndex = frmMain.flexBuzai.FindRow(CStr(strIDs), 1, 2, False, True, False)
            frmMain.flexBuzai.Item(intDIndex, 12) = cboFloor.Text
            If cboFloor.SelectedIndex >= 0 Then
                frmMain.flexBuzai.Item(intDIndex, 20) = cboFloor.SelectedIndex + 1
            End If
            frmMain.flexBuzai.Item(intDIndex, 24) = mintAreaNo
            frmMain.flexBuzai.Item(intDIndex, 25) = mintApplyKbn
            Dim iRow As Short
            ' Room data is written only if the text differs from txtRoom.Tag. The " （直接入力）"
            ' placeholder is stored as an empty string, and only the first matching flexBuzai row
            ' is updated.
            If txtRoom.Text <> txtRoom.Tag Then
                If txtRoom.Text = " （直接入力）" Then
                    txtRoom.Text = ""
                End If
                strIDs = CIntSafty(strStrings(6))
                For iRow = 1 To frmMain.flexBuzai.Rows.Count - 1
                    If frmMain.flexBuzai.Item(iRow, 2) = strIDs Then
                        frmMain.flexBuzai.Item(iRow, 13) = txtRoom.Text

                        ' Column 14 gets lbl6.Tag as a number, or 0 when it converts to 0.
                        If CIntSafty(lbl6.Tag) <> 0 Then
                            frmMain.flexBuzai.Item(iRow, 14) = CIntSafty(lbl6.Tag)
                        Else
                            frmMain.flexBuzai.Item(iRow, 14) = 0
                        End If
                        Exit For
                    End If
                Next
            End If

            ' Every matching row gets field 1 and type "RA"; the D size is written only when
            ' positive, so a zero never overwrites an existing value.
            strIDs = CIntSafty(strStrings(6))
            For iRow = 1 To frmMain.flexBuzai.Rows.Count - 1
                If frmMain.flexBuzai.Item(iRow, 2) = strIDs Then
                    If MintDsize_D > 0 Then
                        frmMain.flexBuzai.Item(iRow, 8) = MintDsize_D
                    End If
                    frmMain.flexBuzai.Item(iRow, 4) = strStrings(1)
                    frmMain.flexBuzai.Item(iRow, 5) = "RA"
                End If
            Next

            'ポイントポイント初期化をしてしまうとサイズ変更した時に、Fサイズがクリアされたしまうので、変更した方が良い【2013-10-31】
            For iRow = 1 To frmMain.flexPoint.Rows.Count - 1
                ' Point rows matched by the field-6 ID keep their coordinates and only take a
                ' positive D size.
                If frmMain.flexPoint.Item(iRow, 0) = strIDs Then
                    If MintDsize_D > 0 Then
                        frmMain.flexPoint.Item(iRow, 6) = MintDsize_D
                    End If
                End If
            Next

            k = 0
            ' A negative FindRow result is turned into 0, and 0 then means no kitchen row exists
            ' yet for this member.
            k = frmMain.flexBuzaiKitchen.FindRow(CStr(strIDs), 1, 1, False, True, False)
            If k < 0 Then k = 0

            ' Passed to ConPointSetKitchen when a new kitchen row is made; of these, only
            ' intMntsnkdrainPY and intMntsnkdrainsum are written to the grid, and every one starts
            ' at 0.
            Dim intdrainX As Short
            Dim intdrainY As Short
            Dim intMntsnkdrainsum As Short
            Dim intMntsnkdrainPY As Single
            Dim intdrainX2 As Short
            Dim intdrainY2 As Short
            Dim intdrainX3 As Short
            Dim intdrainY3 As Short
            Dim intdrainX4 As Short
            Dim intdrainY4 As Short
            Dim intMntsnkdrainbase As Short
            Dim intMntsnkdraincnt As Short
            Dim intdrainZ As Short
            Dim intdrainZ2 As Short

            intdrainX = 0
            intdrainY = 0
            intMntsnkdrainsum = 0
            intMntsnkdrainPY = 0
            intdrainX2 = 0
            intdrainY2 = 0
            intdrainX3 = 0
            intdrainY3 = 0
            intdrainX4 = 0
            intdrainY4 = 0
            intMntsnkdrainbase = 0
            intMntsnkdraincnt = 0
            intdrainZ = 0
            intdrainZ2 = 0

            ' A new row is appended with the member ID in column 1. Column 14 keeps the drain sum,
            ' while column 13 is rewritten below from lblP for new and existing rows alike.
            If k = 0 Then

                '***************************** リンク______mainへ統合への対応
                '【2010-03-15】
                ''		RaBuzaiで統合したグリースフィルタ部材が合計した値をDBに保存するため、個別ポイント座標を計算を行うようにする

                Call ConPointSetKitchen(0, sel.strHinban, intdrainX, intdrainY, intdrainX2, intdrainY2, intdrainX3, intdrainY3, intdrainX4, intdrainY4, intMntsnkdrainsum, intMntsnkdrainPY, sel.intFaceCnt_R, sel.intFaceCnt_L, sel.intFaceCnt_D, sel.intFaceCnt_U, sel.ConPointWork, sel)  'リンク_____________mainへ統合へ対応【2010-03-15】

                frmMain.flexBuzaiKitchen.Rows.Count += 1
                intPointInsPoint = frmMain.flexBuzaiKitchen.Rows.Count - 1

                frmMain.flexBuzaiKitchen.Item(intPointInsPoint, 1) = strIDs
                frmMain.flexBuzaiKitchen.Item(intPointInsPoint, 12) = "RA"
                frmMain.flexBuzaiKitchen.Item(intPointInsPoint, 13) = intMntsnkdrainPY
                frmMain.flexBuzaiKitchen.Item(intPointInsPoint, 14) = intMntsnkdrainsum
                k = intPointInsPoint 'rowsindex
            Else
                ' An existing row is reused as found, so its columns 1 and 14 are left as they
                ' were.
                intPointInsPoint = k
            End If
            ' Columns 2 to 11 hold the overall width and length, then the width, depth and offset
            ' of each block; B and C values are stored even when the layout does not use them.
            frmMain.flexBuzaiKitchen.Item(intPointInsPoint, 2) = mintWidth     'width
            frmMain.flexBuzaiKitchen.Item(intPointInsPoint, 3) = mintLength     'Length
            frmMain.flexBuzaiKitchen.Item(intPointInsPoint, 4) = mintSizeW_A       'A_W
            frmMain.flexBuzaiKitchen.Item(intPointInsPoint, 5) = mintSizeD_A       'A_D
            frmMain.flexBuzaiKitchen.Item(intPointInsPoint, 6) = mintSizeW_B     'B_W
            frmMain.flexBuzaiKitchen.Item(intPointInsPoint, 7) = mintSizeD_B       'B_D
            frmMain.flexBuzaiKitchen.Item(intPointInsPoint, 8) = mintLength_B     'B_L
            frmMain.flexBuzaiKitchen.Item(intPointInsPoint, 9) = mintSizeW_C     'C_W
            frmMain.flexBuzaiKitchen.Item(intPointInsPoint, 10) = mintSizeD_C       'C_D
            frmMain.flexBuzaiKitchen.Item(intPointInsPoint, 11) = mintLength_C     'C_L
            frmMain.flexBuzaiKitchen.Item(intPointInsPoint, 12) = "RA"
            frmMain.flexBuzaiKitchen.Item(intPointInsPoint, 13) = CSngSafty(lblP.Text)    'Py
            Dim intIndex As Short
            ' The GF flag is read before column 15 is written from the option buttons and read
            ' again afterwards; any difference resets frmMain.mintDuctCalc.
            intIndex = CIntSafty(frmMain.flexBuzaiKitchen.Item(intPointInsPoint, BuzaiKitchenIndex.GF_Flg))
            If optGF_0.Checked Then
                frmMain.flexBuzaiKitchen.Item(intPointInsPoint, 15) = 0
            Else
                frmMain.flexBuzaiKitchen.Item(intPointInsPoint, 15) = 1
            End If
            If intIndex <> CIntSafty(frmMain.flexBuzaiKitchen.Item(intPointInsPoint, BuzaiKitchenIndex.GF_Flg)) Then
                'キッチン部材のGF地設定のチェック変更があった場合、ダクト面積計算を行うようにする
                frmMain.mintDuctCalc = 0
            End If
            If optBox_0.Checked Then
                frmMain.flexBuzaiKitchen.Item(intPointInsPoint, 16) = 0
            ElseIf optBox_1.Checked Then
                'ボックス表示Ｂのとき
                frmMain.flexBuzaiKitchen.Item(intPointInsPoint, 16) = 1
            Else
                frmMain.flexBuzaiKitchen.Item(intPointInsPoint, 16) = 2
            End If
        End If
        sel = Nothing
        ' mintCloseMode is set to 1 only on this path; the early close for a short attribute
        ' string leaves it unchanged.
        mintCloseMode = 1
        Me.Close()


    End Sub

End Class
