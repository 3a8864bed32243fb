' Sets up the controls of a multi-duct pressure calculation form and writes the finished result
' back to frmHinban. InitilizeControls binds the designer controls into indexed arrays and fills
' the three duct-type combos. It also sets input limits and lays out flexDuctCalc as a fixed sheet
' of row labels and formulas with custom merged cells. ApplyData works out the free intake airflow
' Qx and an efficiency from the machine type and mode, and stores them through UpdateDuctPipeData.
' It then sets frmHinban's airflow labels, remark and duct indicators. InitilizeControls should
' run first, because ApplyData reads cmdNoti(0), which InitilizeControls fills in.
Option Strict Off
Option Explicit On

Partial Public Class frmHinPQDuctMulti
    Inherits System.Windows.Forms.Form

    '--用途：フォームロード時の処理
    '--戻値：なし
    '--備考：コントロール配列に反映
    Public Sub InitilizeControls()
        '--ｺﾝﾄﾛｰﾙ初期化--'
        '入力テキストボックス
        txtInput(0) = txtInput_0
        ' Each txtInput index matches the numeric suffix of its designer text box, so later code
        ' can address inputs 0 to 12 by index.
        txtInput(1) = txtInput_1
        txtInput(2) = txtInput_2
        txtInput(3) = txtInput_3
        txtInput(4) = txtInput_4
        txtInput(5) = txtInput_5
        txtInput(6) = txtInput_6
        txtInput(7) = txtInput_7
        txtInput(8) = txtInput_8
        txtInput(9) = txtInput_9
        txtInput(10) = txtInput_10
        txtInput(11) = txtInput_11
        txtInput(12) = txtInput_12
        'ボタン
        cmdQhi(0) = Me.cmdRA        'Q計算開始
        ' cmdQhi holds the two Q-calculation buttons, with index 0 for cmdRA and index 1 for
        ' cmdSA.
        cmdQhi(1) = Me.cmdSA
        ' cmdNoti indexes cmdCalc_0 to cmdCalc_9 in suffix order; ApplyData later tests the
        ' caption of cmdNoti(0).
        cmdNoti(0) = Me.cmdCalc_0 '延長計算開始
        cmdNoti(1) = Me.cmdCalc_1
        cmdNoti(2) = Me.cmdCalc_2
        cmdNoti(3) = Me.cmdCalc_3
        cmdNoti(4) = Me.cmdCalc_4
        cmdNoti(5) = Me.cmdCalc_5
        cmdNoti(6) = Me.cmdCalc_6
        cmdNoti(7) = Me.cmdCalc_7
        cmdNoti(8) = Me.cmdCalc_8
        cmdNoti(9) = Me.cmdCalc_9

        'ダクト種類設定
        Call basFigure.setDuctSyurui(L_W.PlanGroupNo, cboSyu_0, lstSyurui)
        ' All three combos are filled from the same plan group and the same lstSyurui, so they
        ' offer identical duct types.
        Call basFigure.setDuctSyurui(L_W.PlanGroupNo, cboSyu_1, lstSyurui)
        Call basFigure.setDuctSyurui(L_W.PlanGroupNo, cboSyu_2, lstSyurui)
        '「その他」の項目を追加
        cboSyu_0.Items(0) = "その他(λ、ζ値を直接入力)"
        ' Item 0 of each combo is overwritten, not inserted, so setDuctSyurui must leave at least
        ' one item; on an empty list the Items indexer throws.
        cboSyu_1.Items(0) = "その他(λ、ζ値を直接入力)"
        cboSyu_2.Items(0) = "その他(λ、ζ値を直接入力)"

        '入力ボックス初期化
        '編集可に変更（室内端末風量 ⅱ～ⅳ）
        txtInput(0).Enabled = True : txtInput(1).Enabled = True
        ' Only the first two boxes of each group of four (indices 0-1, 4-5, 8-9) are switched to
        ' editable here.
        txtInput(4).Enabled = True : txtInput(5).Enabled = True
        txtInput(8).Enabled = True : txtInput(9).Enabled = True

        '入力最大値【Syn】
        txtInput(0).MaxLength = 5
        ' Indices 0-3, 4-7 and 8-11 share the same length pattern of 5, 5, 7 and 2 characters;
        ' index 12 stands alone at 6.
        txtInput(1).MaxLength = 5
        txtInput(2).MaxLength = 7
        txtInput(3).MaxLength = 2
        txtInput(4).MaxLength = 5
        txtInput(5).MaxLength = 5
        txtInput(6).MaxLength = 7
        txtInput(7).MaxLength = 2
        txtInput(8).MaxLength = 5
        txtInput(9).MaxLength = 5
        txtInput(10).MaxLength = 7
        txtInput(11).MaxLength = 2
        txtInput(12).MaxLength = 6


        '---ダクト計算フレックスグリッド初期化
        With flexDuctCalc
            ' The grid is a fixed sheet of 35 rows, 0 to 34. Every row index used below refers to
            ' this layout, and row 18 is given zero height as a spacer between the secondary and
            ' primary duct blocks.
            .Rows.Count = 35
            .Cols.Count = 7

            .Rows.Fixed = 0
            ' Columns 0 to 3 are fixed label columns (section, item, unit, item number), and
            ' columns 4 to 6 carry values. There are no fixed rows.
            .Cols.Fixed = 4

            '列幅設定
            .Cols(0).WidthDisplay = lblDummy.Width * 4
            ' Widths scale with lblDummy.Width; for example, a label 10 units wide gives column 1
            ' a width of 80 and column 3 a width of 23.
            .Cols(1).WidthDisplay = lblDummy.Width * 8
            .Cols(2).WidthDisplay = lblDummy.Width * 4.2
            .Cols(3).WidthDisplay = lblDummy.Width * 2.3
            .Cols(4).WidthDisplay = lblDummy.Width * 3.5
            .Cols(5).WidthDisplay = lblDummy.Width * 3.5
            .Cols(6).WidthDisplay = lblDummy.Width * 4.2
            '18行目高さ０（非表示）
            .Rows(18).HeightDisplay = 0

            ''ダクト計算書エリア項目セット--------------------
            .SetData(0, 4, "部屋名")
            ' The header in row 1, column 6 sits above the column-6 range over rows 4 to 17, which
            ' is merged further below.
            .SetData(1, 6, "本体吸込み")
            '-------------------------------------------------
            '室内端末
            .SetData(3, 0, "室内端末")
            ' The room-terminal block covers rows 3 to 8. Row 8 holds its result (ｲ), computed
            ' from the numbered items (1) to (5) listed in column 3.
            .SetData(3, 1, "風量 Ｑ")
            .SetData(3, 2, "(m3/h)")
            .SetData(3, 3, "(1)")
            .SetData(4, 1, "ダクト径 Ｄ")
            .SetData(4, 2, "(m)")
            .SetData(4, 3, "(2)")
            .SetData(5, 1, "基準風量 Ｑｓ")
            .SetData(5, 2, "(m3/h)")
            .SetData(5, 3, "(3)")
            .SetData(6, 1, "基準動圧 Ｐｖ")
            .SetData(6, 2, "(Pa)")
            .SetData(6, 3, "(4)")
            .SetData(7, 1, "室内端末 ζ")
            .SetData(7, 2, "")
            .SetData(7, 3, "(5)")
            .SetData(8, 0, "           (ｲ)")
            .SetData(8, 1, "=(5)×(4)×[(1)/(3)]^2")

            '２次ダクト
            .SetData(9, 0, "２次ダクト")
            ' The secondary duct block covers rows 9 to 17, and its result (ﾛ) in row 17 adds
            ' friction and bend losses.
            .SetData(9, 1, "風量 Ｑ")
            .SetData(9, 2, "(m3/h)")
            .SetData(9, 3, "(1)")
            .SetData(10, 1, "基準風量 Ｑｓ")
            .SetData(10, 2, "(m3/h)")
            .SetData(10, 3, "(2)")
            .SetData(11, 1, "ダクト径 Ｄ")
            .SetData(11, 2, "(m)")
            .SetData(11, 3, "(3)")
            .SetData(12, 1, "基準動圧 Ｐｖ")
            .SetData(12, 2, "(Pa)")
            .SetData(12, 3, "(4)")
            .SetData(13, 1, "ダクト長さ L")
            .SetData(13, 2, "(m)")
            .SetData(13, 3, "(5)")
            .SetData(14, 1, "摩擦係数 λ")
            .SetData(14, 2, "")
            .SetData(14, 3, "(6)")
            .SetData(15, 1, "曲り部のζB")
            .SetData(15, 2, "")
            .SetData(15, 3, "(7)")
            .SetData(16, 1, "曲りの個数")
            .SetData(16, 2, "")
            .SetData(16, 3, "(8)")
            .SetData(17, 0, "          (ﾛ)")
            .SetData(17, 1, "=[(6)×(5)/(3)+(7)×(8)]×(4)×[(1)/(2)]^2")

            '１次ダクト
            .SetData(19, 0, "１次ダクト")
            ' The primary duct block covers rows 19 to 27, uses the same items and formula as the
            ' secondary block, and gives (ﾊ).
            .SetData(19, 1, "風量 Ｑ")
            .SetData(19, 2, "(m3/h)")
            .SetData(19, 3, "(1)")
            .SetData(20, 1, "基準風量 Ｑｓ")
            .SetData(20, 2, "(m3/h)")
            .SetData(20, 3, "(2)")
            .SetData(21, 1, "ダクト径 Ｄ")
            .SetData(21, 2, "(m)")
            .SetData(21, 3, "(3)")
            .SetData(22, 1, "基準動圧 Ｐｖ")
            .SetData(22, 2, "(Pa)")
            .SetData(22, 3, "(4)")
            .SetData(23, 1, "ダクト長さ L")
            .SetData(23, 2, "(m)")
            .SetData(23, 3, "(5)")
            .SetData(24, 1, "摩擦係数 λ")
            .SetData(24, 2, "")
            .SetData(24, 3, "(6)")
            .SetData(25, 1, "曲り部のζB")
            .SetData(25, 2, "")
            .SetData(25, 3, "(7)")
            .SetData(26, 1, "曲りの個数")
            .SetData(26, 2, "")
            .SetData(26, 3, "(8)")
            .SetData(27, 0, "          (ﾊ)")
            .SetData(27, 1, "=[(6)×(5)/(3)+(7)×(8)]×(4)×[(1)/(2)]^2")

            '室外端末
            .SetData(28, 0, "室外端末")
            ' The outdoor-terminal block covers rows 28 to 33 and mirrors the room-terminal
            ' layout; its result is (ﾆ).
            .SetData(28, 1, "風量 Ｑ")
            .SetData(28, 2, "(m3/h)")
            .SetData(28, 3, "(1)")
            .SetData(29, 1, "ダクト径 Ｄ")
            .SetData(29, 2, "(m)")
            .SetData(29, 3, "(2)")
            .SetData(30, 1, "基準風量 Ｑｓ")
            .SetData(30, 2, "(m3/h)")
            .SetData(30, 3, "(3)")
            .SetData(31, 1, "基準動圧 Ｐｖ")
            .SetData(31, 2, "(Pa)")
            .SetData(31, 3, "(4)")
            .SetData(32, 1, "室内端末 ζ")
            .SetData(32, 2, "")
            .SetData(32, 3, "(5)")
            .SetData(33, 0, "           (ﾆ)")
            .SetData(33, 1, "=(5)×(4)×[(1)/(3)]^2")

            'Pr値
            .SetData(34, 1, "Pr=(ｲ)+(ﾛ)+(ﾊ)+(ﾆ)")

            ' Cells are selected one at a time with no focus rectangle, and the grid cannot be
            ' edited or sorted by the user.
            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
            .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
            .AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.FixedOnly
            .Cols(0).AllowMerging = True
            .Cols(1).AllowMerging = True
            .Cols(2).AllowMerging = True
            .Cols(3).AllowMerging = True
            .AllowEditing = False
            .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None

            ' Custom is the merge mode left in effect, so cells merge only through the
            ' MergedRanges entries added after the list is cleared.
            .AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.None
            .AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Custom
            .MergedRanges.Clear()

            Dim myRng As C1.Win.C1FlexGrid.CellRange
            Dim row As Short

            'フレックスグリッド左上の部屋名部分をマージ
            Dim lCnt As Short   '開始位置
            Dim uCnt As Short   '終了位置
            Dim leftCnt As Short  '←に入力する列インデックス
            Dim rightCnt As Short  '→に入力する列インデックス
            ' GetCellRange takes (row1, col1, row2, col2). Here leftCnt and rightCnt give the row
            ' span and lCnt and uCnt the column span, so this call merges row 0 across columns 4
            ' to 6 for the room name.
            lCnt = 4
            uCnt = 6
            leftCnt = 0
            rightCnt = 0
            ''部屋名
            myRng = .GetCellRange(leftCnt, lCnt, rightCnt, uCnt)
            .MergedRanges.Add(myRng)

            .Cols(4).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(5).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter
            .Cols(6).TextAlign = C1.Win.C1FlexGrid.TextAlignEnum.CenterCenter

            ''左上の見出し部分をマージ
            lCnt = 0
            ' This merges the top-left header block: rows 0 to 2 across columns 0 to 3.
            uCnt = 3
            leftCnt = 0
            rightCnt = 2
            myRng = .GetCellRange(leftCnt, lCnt, rightCnt, uCnt)
            .MergedRanges.Add(myRng)

            lCnt = 4
            uCnt = 6
            ' Rows 19 to 34 each get their own horizontal merge across columns 4 to 6, so every
            ' one of those rows shows a single value.
            leftCnt = 19
            rightCnt = 34

            '１次ダクト～室外端末をマージ
            For row = leftCnt To rightCnt
                myRng = .GetCellRange(row, lCnt, row, uCnt)
                .MergedRanges.Add(myRng)
            Next

            ''本体吸込-----
            lCnt = 6
            ' Column 6 is merged vertically over rows 4 to 17, so one cell spans the room-terminal
            ' and secondary duct blocks.
            uCnt = 6
            leftCnt = 4
            rightCnt = 17
            myRng = .GetCellRange(leftCnt, lCnt, rightCnt, uCnt)
            .MergedRanges.Add(myRng)
            ''----------

            'PR値マージ
            lCnt = 1
            ' The four result rows 8, 17, 27 and 33 are each merged across columns 1 to 3 so the
            ' long formula text fits.
            uCnt = 3
            leftCnt = 8
            rightCnt = 8
            myRng = .GetCellRange(leftCnt, lCnt, rightCnt, uCnt)
            .MergedRanges.Add(myRng)
            leftCnt = 17
            rightCnt = 17
            myRng = .GetCellRange(leftCnt, lCnt, rightCnt, uCnt)
            .MergedRanges.Add(myRng)
            leftCnt = 27
            rightCnt = 27
            myRng = .GetCellRange(leftCnt, lCnt, rightCnt, uCnt)
            .MergedRanges.Add(myRng)
            leftCnt = 33
            rightCnt = 33
            myRng = .GetCellRange(leftCnt, lCnt, rightCnt, uCnt)
            .MergedRanges.Add(myRng)

        End With

        'その他初期化
        With txtZeta
            ' txtZeta is aligned under lblP and starts hidden, with the IME turned off so typed
            ' characters go in directly.
            .Left = lblP.Left
            .Visible = False
            .ImeMode = System.Windows.Forms.ImeMode.Off
        End With

        With txtZetaA1
            .ReadOnly = True
        End With
        With txtZetaA2
            .ReadOnly = True
        End With


        ' The checkbox always starts unchecked. It is shown only when gIni.intEcoMode is 1, and
        ' then it is disabled for plan group 1.
        With Me.chkKikiListPes
            .Checked = False
            If gIni.intEcoMode = 1 Then
                .Visible = True
                If L_W.PlanGroupNo = 1 Then
                    .Enabled = False
                Else
                    .Enabled = True
                End If
            Else
                .Visible = False
            End If
        End With


    End Sub

    '計算結果を保存
    Private Function ApplyData() As Boolean
        Dim myKosu As Short     '台数
        Dim KosuStr As String
        Dim Noch As String
        Dim Hz As Short         '周波数
        Dim kaisu As Short      '送り回数
        Dim AtaiEff As Single   '各端末効率
        Dim AtaiQx As Single    'フリー吸込風量
        '各入力値をセット（台数・周波数・最大送り回数）
        KosuStr = frmHinban.lblDaisu.Text           '台数ラベル値
        ' The unit count is parsed from frmHinban's label text and multiplies every airflow below.
        myKosu = CIntSafty(KosuStr)   '台数
        frmHinban.lblDaisu.Text = KosuStr
        Noch = Me.lblHinban.Text
        ' Noch is reduced by GetMainPN before it is passed to GetEffect.
        Noch = GetMainPN(Noch)
        Hz = L_W.Hz                             '周波数

        ' Type 13 is the inverter calculation. Its efficiency comes from GetEffect with a send
        ' count of 0, while every other type uses an efficiency of 1.
        If mintKikiType = 13 Then   'インバーター計算中だったら
            kaisu = 0
            AtaiEff = GetEffect(Noch, kaisu) '効率計算
            If mintMode = 0 Then  '吹出のとき
                ' Format rounds to two decimals before the result is stored as a Single; for
                ' example, Q1 of 120 with 2 units and an efficiency of 0.85 gives 204.00.
                AtaiQx = Format(CSngSafty((lblQ1.Text)) * myKosu * AtaiEff, "0.00")
            Else                                  '吸込のとき
                AtaiQx = 0          '吸込側はＱｘ＝０
            End If
        Else
            ' When IsPaipe_All_In is 1, Qx is 0 whatever the mode, and this check takes precedence
            ' over the Ｎ-duct test below.
            If IsPaipe_All_In(Me.mintKikiFlg_N) = 1 Then
                AtaiQx = 0          '吸込側はＱｘ＝０
                AtaiEff = 1       '各フロア効率は１
            ElseIf IsTen_In(Me.mintKikiFlg_N) = 1 And mintMode = 1 Then  'Ｎダクト設定
                AtaiQx = 0          '吸込側はＱｘ＝０
                AtaiEff = 1         '各フロア効率は１
            Else '通常計算だったら
                ' In a normal calculation Qx is simply Q1 times the unit count; for example, 120
                ' with 3 units gives 360.
                AtaiQx = CSngSafty((lblQ1.Text)) * myKosu
                AtaiEff = 1       '各フロア効率は１
            End If
        End If

        '計算結果を退避
        Call UpdateDuctPipeData(AtaiQx, AtaiEff)    'ダクトデータ退避

        ' UpdateDuctPipeData has already stored Qx and the efficiency. The labels below only show
        ' values on frmHinban, where the three branches split airflow between the outlet
        ' (lblQOut), Qx (lblQ) and the body intake (lblQIn).
        If IsPaipe_All_In(Me.mintKikiFlg_N) = 1 Then     'パイプ全て入力時
            frmHinban.lblQOut.Text = "0.00"         '室外機風量
            frmHinban.lblQ.Text = "0.00"            '室外機風量
            '本体吸込み
            frmHinban.lblQIn.Text = Format(CSngSafty((lblQ1.Text)) * myKosu, "0.00")
        ElseIf mintKikiType = 13 Then   'インバーター計算中だったら
            If mintMode = 0 Then   '吹出のとき
                frmHinban.lblQOut.Text = Format(CSngSafty((lblQ1.Text)) * myKosu, "0.00")
                frmHinban.lblQ.Text = Format(AtaiQx, "0.00")
            Else                                        '吸込のとき
                ' In inverter intake mode only lblQIn is written, so lblQOut and lblQ keep
                ' whatever frmHinban already showed.
                frmHinban.lblQIn.Text = Format(CSngSafty((lblQ1.Text)) * myKosu, "0.00")
            End If
        Else
            ' In Ｎ-duct intake mode all airflow goes to the body intake, so the outlet and Qx
            ' labels are zeroed.
            If IsTen_In(Me.mintKikiFlg_N) = 1 And mintMode = 1 Then    'Ｎダクト設定
                frmHinban.lblQOut.Text = "0.00"
                frmHinban.lblQ.Text = "0.00"
                frmHinban.lblQIn.Text = Format(CSngSafty((lblQ1.Text)) * myKosu, "0.00")
            Else                                                       '通常の計算だったら
                ' In a normal calculation lblQOut shows the unscaled total, while lblQ shows Qx,
                ' which here equals the same product.
                frmHinban.lblQOut.Text = Format(CSngSafty((lblQ1.Text)) * myKosu, "0.00")
                frmHinban.lblQ.Text = Format(AtaiQx, "0.00")
                frmHinban.lblQIn.Text = "0.00"
            End If
        End If
        '備考
        frmHinban.txtNoch.Text = gstrNoch
        'ダクトデータをセット
        If cmdNoti(0).Text = "計算開始" Then
            ' While the first calculate button still reads "計算開始", the remark copied from gstrNoch
            ' is cleared again.
            frmHinban.txtNoch.Text = ""
        End If
        frmHinban.lblDuct.Visible = True
        frmHinban.cmdDuctDel.Visible = True
        ' The grille count is kept in lblDuct.Tag, where frmHinban can read it back.
        frmHinban.lblDuct.Tag = mintGrilleCnt
        ' No other return exists in this function, so every call that completes returns True.
        Return True
    End Function

    Private Sub cboSyu_0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSyu_0.Click

    End Sub
End Class
