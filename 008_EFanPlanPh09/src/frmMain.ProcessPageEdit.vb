' Handles entering and leaving the first edit page for the drawing chosen by L_W.ZumenID.
' ProcessPageInEdit1 reloads the room grid and reads the drawing's figures into mcolZukeis. For
' plans numbered above 50 it adds any missing labels, then works out group-number maxima and the
' drawing area's size and ratio. It then loads the background bitmap into leadSub, draws the
' tables and lists into leadMain, and restores toolbar, label, vent-size and autosave state.
' ProcessPageOutEdit1 saves figure and layout data, empties the three figure collections and sets
' the phase flag in tblPhase. ProcessPageOutPh09 checks symbol part numbers on the other drawings
' and, on the first failure, reopens that drawing through ProcessPageInEdit1. In each function
' Index is ZumenID minus one, so ZumenID 1 maps to tab, leadMain element and flexZumen column 0.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Runtime.InteropServices

Partial Public Class frmMain
	Inherits System.Windows.Forms.Form

	'アノテーション表示用Flg

    Public Function ProcessPageInEdit1() As Boolean

        Dim Index As Short
        Dim Zukei_Renamed As Zukei
        Dim i As Short
        Dim sngAreaRatio As Single
        Dim lngTempNo As Integer
        Dim i2 As Short, i3 As Short
        Dim ZumenImpRatio As Short
        Dim intFontSize As Integer
        Dim sngMojiSize As Single

        Dim mlngMaxGroopNo1 As Integer '配管ラベルグループ№最大値（平面図）
        Dim mlngMaxGroopNo3 As Integer '風量インジケータグループ№最大値

        Dim mlngMaxGroopNo As Integer

        Index = L_W.ZumenID - 1

        ' No step below returns early, so a normal return from this function yields True.
        ProcessPageInEdit1 = False

        leadMain(Index).SrcWidth = 0

        '印刷開始フラグを処理（1998/06/17）
        gintStartSw = 0
        'ズーム比率の設定
        L_W.Ratio = 1
        L_W.OffsetX = 0
        ' The offsets are reset together with the ratio so the drawing opens unzoomed at its
        ' origin.
        L_W.OffsetY = 0

        gdblRatioMove = 1

        ' The ratio box shows three decimals, for example "1.000".
        txtRatio.Text = CStr(Format(gdblRatioMove, "0.000"))


        '******ROOM入力************************************************

        intRoomRowColChg = 1
        ' intRoomRowColChg is raised around the reload and cleared afterwards, and the row-change
        ' handler is then called once explicitly.
        ReadRoomData(flexRoomEdit1, 1)
        ' Rows are walked bottom-up so that removing one does not shift the rows still to be
        ' visited. Row 0 is the header and is never removed. Rows whose column 29 is "#" or blank
        ' are dropped.
        For i = flexRoomEdit1.Rows.Count - 1 To 1 Step -1
            If flexRoomEdit1.Item(i, 29) = "#" Or Trim(CStr(flexRoomEdit1.Item(i, 29))) = "" Then
                flexRoomEdit1.RemoveItem(i)
                '手入力行の分を減らす
            End If
        Next i
        intRoomRowColChg = 0

        '表示の部屋の場所を更新する

        Call flexRoomEdit1_RowColChange(flexRoomEdit1, New System.EventArgs())


        System.Windows.Forms.Application.DoEvents()

        '部屋の明細がないときは部屋ラベルの文字も消す
        If flexRoomEdit1.Rows.Count = 1 Then
            txtLabelBoxCaption.Text = ""
        End If
        '********中小　Ｓｔａｒｔ（'03.6.23)
        AddZukeiTextKikiComment()

        'Zoomのため変数を０にする。
        ZumenArea.BmpW = 0
        ' Together with BmpW, these zeroes let later steps detect a fresh load: a zero bitmap size
        ' selects the size fallback, and a zero Ratio makes the area ratio be computed.
        ZumenArea.BmpH = 0
        ZumenArea.BmpSizeW = 0
        ZumenArea.BmpSizeH = 0
        ZumenArea.SizeW = 0
        ZumenArea.SizeH = 0
        ZumenArea.Zoom = 0
        ZumenArea.Ratio = 0
        ZumenArea.NowSizeW = 0
        ZumenArea.NowSizeH = 0
        '********中小　Ｅｎｄ（'03.6.23)
        Call ZukeiLayout(mcolZukeis)
        ' The view stays hidden while data is read and drawn, and is shown again just before
        ' toolbar alignment.
        leadMain(Index).Visible = False
        '図面のデータを読み込む
        gsngKigouRatio = 1
        ' In flexZumen's column for this drawing, row 0 holds the drawing number, row 1 the image
        ' file name and row 2 the zoom. Mode 1 reads into mcolZukeis.
        Call ReadZukeiData(CShort(flexZumen.Item(0, Index).Value), 1, False, mcolZukeis)
        'サイズが異なる場合の処理
        ZumenImpRatio = 1
        ''プラン番号
        If L_W.PlanNo > 50 Then
            '図面変換時に消えた風量インジケータがある時は付ける

            i2 = 0
            ' Labels are added only when no figure with group 1000 exists, so reopening a drawing
            ' does not duplicate them. Group 2000 is handled the same way further below.
            For Each Zukei_Renamed In mcolZukeis
                With Zukei_Renamed
                    If .lngGroopNo = 1000 Then
                        i2 = 1
                        Exit For
                    End If
                End With
            Next Zukei_Renamed
            If i2 = 0 Then Call DrawLabelDuct(L_W.ZumenID, ZumenImpRatio, mcolZukeis)

            'アノテーション表示処理
            If gintHanreiBunri = 1 Then
                'アノテーション分離あり
                panHanreiDisp.Enabled = True
                ' intHanreiDispFlg is indexed from zero per drawing, and its value selects which
                ' radio button is checked.
                gintHanreiDisp = intHanreiDispFlg(L_W.ZumenID - 1)
                optHanreiDisp(gintHanreiDisp).Checked = True
            Else
                'アノテーション分離なし
                panHanreiDisp.Enabled = False
            End If

            '記載なしの文字を読み込む
            i3 = 0
            For Each Zukei_Renamed In mcolZukeis
                With Zukei_Renamed
                    If .lngGroopNo = 2000 Then
                        i3 = 1
                        Exit For
                    End If
                End With
            Next Zukei_Renamed
            If i3 = 0 Then Call DrawLabelHanrei(L_W.ZumenID, ZumenImpRatio, mcolZukeis)
        End If

        mlngMaxGroopNo1 = 0
        '配管ラベルグループ№最大値（平面図）

        mlngMaxGroopNo = 0
        For Each Zukei_Renamed In mcolZukeis
            With Zukei_Renamed
                If .intType = 46 Then
                    ' lngValue8 holds the group number times 100. Dividing gives a Double that is
                    ' rounded on assignment to Integer with banker's rounding, so 350 gives 4 and
                    ' 250 gives 2. The maximum starts at 0, so negative values never win.
                    mlngMaxGroopNo = .lngValue8 / 100
                    '文字列形式にして乗除算することで誤差が含まれる場合がある
                    If mlngMaxGroopNo1 < mlngMaxGroopNo Then mlngMaxGroopNo1 = mlngMaxGroopNo
                End If
            End With
        Next Zukei_Renamed
        ' The type-46 maximum goes to mlngGroopNo3, and the type-53 maximum computed below goes to
        ' mlngAreaGroopNo.
        mlngGroopNo3 = mlngMaxGroopNo1
        '風量割合表示%のデータが24の時は25に書き換え
        For Each Zukei_Renamed In mcolZukeis
            With Zukei_Renamed
                ' Code 24 is rewritten to 25 before the type-53 maximum is taken, and every other
                ' code is left as is.
                If .intType = 53 Then
                    Select Case .lngValue7
                        Case 24
                            .lngValue7 = 25
                    End Select
                End If
            End With
        Next Zukei_Renamed
        mlngMaxGroopNo3 = 0
        For Each Zukei_Renamed In mcolZukeis
            '風量インジケータグループ№最大値
            With Zukei_Renamed
                If .intType = 53 Then
                    '仕様変更があった時の対策（1番・2番指定の処理削除　1996/05/30）
                    mlngMaxGroopNo = .lngValue8 / 100
                    '文字列形式にして乗除算することで誤差が含まれる場合がある
                    If mlngMaxGroopNo3 < mlngMaxGroopNo Then mlngMaxGroopNo3 = mlngMaxGroopNo
                End If
            End With
        Next Zukei_Renamed
        mlngAreaGroopNo = mlngMaxGroopNo3
        '天井チャンバー風量負担最大値

        If L_W.PlanNo > 50 Then
            ''図面ﾃﾞｰﾀのうち図形のﾃﾞｰﾀを読み込む
            With ZumenArea
                ' Mode 0 reads the drawing's figures into the separate duct-plan collection, and
                ' DrawLabelDuct_Size then works on mcolZukeis.
                Call ReadZukeiData(CShort(flexZumen.Item(0, Index).Value), 0, False, mcolZukeisDuctPlan)
            End With
            Call DrawLabelDuct_Size(L_W.ZumenID, ZumenImpRatio, mcolZukeis)
        End If

        Call ProcessPageInEditCommon()
        '図面範囲のズームとサイズを取得
        ZumenArea.Zoom = flexZumen.Item(2, Index).Value
        '図面範囲のズーム率の取得
        'ここで図面範囲の表示単位も読み込み。
        For Each Zukei_Renamed In mcolZukeis
            With Zukei_Renamed
                ' The first type-4 figure defines the visible area, with width in lngValue5 and
                ' height in lngValue6. If both are zero, the full area size is written back into
                ' the figure and the ratio is fixed at 1. Setting the loop variable to Nothing
                ' only drops the reference; the figure stays in the collection with its new
                ' values.
                If .intType = 4 Then
                    ZumenArea.NowSizeW = .lngValue5
                    ZumenArea.NowSizeH = .lngValue6
                    '図面範囲が無いため作る
                    If .lngValue5 = 0 And .lngValue6 = 0 Then
                        .lngValue5 = ZumenArea.SizeW
                        .lngValue6 = ZumenArea.SizeH
                        ZumenArea.NowSizeW = .lngValue5
                        ZumenArea.NowSizeH = .lngValue6
                        ZumenArea.Ratio = 1
                    End If
                    '(M)表示しているエリア(Nowに入れる
                    Zukei_Renamed = Nothing
                    Exit For
                End If
            End With
        Next Zukei_Renamed
        '一度開いて図面範囲witch4が無い図面はサイズが0
        If ZumenArea.BmpW = 0 Or ZumenArea.BmpH = 0 Then
            ' With the bitmap size still zero, the full size is taken from the visible area and
            ' the ratio is set to 1.
            ZumenArea.SizeW = ZumenArea.NowSizeW
            ZumenArea.SizeH = ZumenArea.NowSizeH
            ZumenArea.Ratio = 1
            '(M)読み込んでいるものはNoｗ
            leadSub.ReleaseBitmapDC()
        End If
        'ユーザーサイズが定義されているファイルは処理に時間がかかる（Whatchで4Ｍｂ受信Cで）
        leadSub.Load(gIni.strWorkFolder & "\" & Trim(L_W.KanriNo) & "\" & flexZumen.Item(1, Index).Value, 24, 1, 1)
        '原寸に対するズーム比をbmpに割り振る
        ZumenArea.BmpW = leadSub.BitmapWidth
        ZumenArea.BmpH = leadSub.BitmapHeight
        leadSub.Size(m2tW(ZumenArea.NowSizeW), m2tH(ZumenArea.NowSizeH), 0)
        'ズーム比率は０の時１を入れる
        ZumenArea.BmpSizeW = leadSub.BitmapWidth
        ZumenArea.BmpSizeH = leadSub.BitmapHeight
        ' For example, a visible width of 420 over a full width of 594 gives a ratio of about
        ' 0.707. If either width is zero, 1 is used.
        If ZumenArea.Ratio = 0 Then
            '表示しているエリアの図面に対する縮尺
            If 0 <> ZumenArea.SizeW And 0 <> ZumenArea.NowSizeW Then
                'Ａ２原寸、ｎｏｗが画面の設定（Ａ２とA3の比率を求める
                ZumenArea.Ratio = ZumenArea.NowSizeW / ZumenArea.SizeW
            Else
                'Ａ２で開いた場合
                ZumenArea.Ratio = 1
            End If
        End If

        ' A plan number of exactly 50 falls into neither this branch nor the above-50 branches.
        If L_W.PlanNo < 50 Then
            '表示されている要素のmm単位を求める
            intFontSize = 240
            sngMojiSize = 0
            ' For example, with Zoom 2, a bitmap scaled to half its width and L_W.Ratio 1, the
            ' result is 240 / 2 * 0.5 / 1 = 60.
            sngMojiSize = CDblSafty(intFontSize) / ZumenArea.Zoom * (ZumenArea.BmpSizeW / ZumenArea.BmpW) / L_W.Ratio
            gsngMojiSize = sngMojiSize
        End If

        sngAreaRatio = 0
        sngAreaRatio = ZumenArea.NowSizeW / ZumenArea.SizeW
        ' For example, a visible width of 297 over 420 gives 70.7, which is shown as "図面1 (71%)"
        ' for the first tab. The list entry copies the same caption.
        TabControl.TabPages(Index).Text = "図面" & CStr(Index + 1) & " (" & Format(sngAreaRatio * 100, "0") & "%)"
        lstTagName_0.Items(Index) = TabControl.TabPages(Index).Text
        With KigouRatioUpDown
            ' The symbol ratio is shown as a percentage, so the value 1 set before reading appears
            ' as 100 unless the read changed it.
            .Value = CDec(gsngKigouRatio * 100)
        End With
        SetException()
        intDuctRowColChg = 1
        ReadDuctBuzaiData(flexDuctBuzaiEdit1)
        intDuctRowColChg = 0
        ' The first data row is selected only when the duct grid has any rows below the header.
        If flexDuctBuzaiEdit1.Rows.Count > 1 Then flexDuctBuzaiEdit1.Row = 1

        leadMain(Index).AutoRepaint = False
        ' All background, table and list drawing goes through this handle until ReleaseBitmapDC,
        ' with automatic repaint turned off meanwhile.
        lngTempNo = leadMain(Index).GetBitmapDC()

        Call DrawZumenBackground1(lngTempNo)
        Call DrawZumenTable1(lngTempNo)

        '記号リストを表示
        If LayIni.Symbol = 0 Then
            Call DrawZumenSymbolList(lngTempNo)
        End If

        ''機器リストを表示
        If LayIni.Kiki = 0 Then
            ' Cutting the list back to the header row means SetKikiList rebuilds it every time
            ' before it is drawn.
            flexKikiList.Rows.Count = 1
            If flexKikiList.Rows.Count = 1 Then
                SetKikiList()
            End If
            Call DrawZumenKikiList(lngTempNo)
        End If

        leadMain(Index).ReleaseBitmapDC()

        Me.Hide()
        MyBase.Show()

        'UNDO発生回数を消去
        MintUndoCnt = 0
        ''Undo用のディレクトリーを設定する
        Call UndoFileSet()

        ''ラベルの有無のフラグセット
        i = 0
        For i2 = 1 To mcolZukeis.Count
            Zukei_Renamed = mcolZukeis(i2)
            With Zukei_Renamed
                If .lngGroopNo = 0 Then
                    Select Case .intType
                        Case 5 To 13, 19 To 22
                            i = 1
                            Zukei_Renamed = Nothing
                            Exit For
                        Case Else
                    End Select
                End If
            End With
            Zukei_Renamed = Nothing
        Next i2
        If flexRoomEdit1.Rows.Count = 1 Then i = 1

        Dim lngMaxGroop As Integer
        Dim lngTemp2 As Short
        ''' グループＮｏの最大値を取得(最大値から+1はその図面の最大段数+1段を意味する）
        ''2001/02/02 部屋ラベルの手入力時、ステータスラインにメッセージを表示できるようにここに移動
        lngMaxGroop = 0
        ' The loop exits at the first figure with a group from 1 to 399, so lngMaxGroop ends up as
        ' that figure's group or as 0. Only the zero test is used below.
        For i = 1 To mcolZukeis.Count
            Zukei_Renamed = mcolZukeis(i)
            With Zukei_Renamed
                If .lngGroopNo > 0 Then
                    '# グループＮｏがあった場合、最大値を捜し、それを入れる。
                    '# またはフラグを立てる。
                    If .lngGroopNo > lngMaxGroop Then
                        If .lngGroopNo > 0 And .lngGroopNo < 400 Then
                            lngMaxGroop = .lngGroopNo
                            Exit For
                        End If
                    End If
                End If
            End With
            Zukei_Renamed = Nothing
        Next i

        ' Above plan 50, a room label is pasted whenever none exists. Otherwise it is pasted only
        ' when room rows also exist. Both cases simulate a click on cmdLabelPaste_2.
        If L_W.PlanNo > 50 Then
            '部屋ラベルの自動作成(2010/03/09)
            If lngMaxGroop = 0 Then
                System.Windows.Forms.Application.DoEvents()
                Call cmdLabelPaste_Click(cmdLabelPaste_2, New System.EventArgs())
            End If
        Else
            '部屋ラベル無し、部屋データ有りの場合、ラベルを貼り付ける(98/09/24)
            If lngMaxGroop = 0 And flexRoomEdit1.Rows.Count > 1 Then
                System.Windows.Forms.Application.DoEvents()
                Call cmdLabelPaste_Click(cmdLabelPaste_2, New System.EventArgs())
            End If
        End If
        leadMain(Index).Visible = True
        ' The scale type is saved because the alignment clicks can change gIni.intScaleType. If it
        ' was 1, the checked toolbar button is moved back to index 0 and ZoomAlign is applied with
        ' it.
        lngTemp2 = gIni.intScaleType
        Call tlbMain_ButtonClick(tlbMain.Items("AlignSource"), New System.EventArgs())
        Call tlbMain_ButtonClick(tlbMain.Items("AlignAll"), New System.EventArgs())

        If lngTemp2 = 1 Then
            '位置合せ(自動)
            CType(tlbMain.Items(gIni.intScaleType - 1), System.Windows.Forms.ToolStripButton).Checked = False
            gIni.intScaleType = lngTemp2
            CType(tlbMain.Items(gIni.intScaleType - 1), System.Windows.Forms.ToolStripButton).Checked = True
            Call ZoomAlign(CType(tlbMain.Items(gIni.intScaleType - 1), System.Windows.Forms.ToolStripButton))
        End If

        gcintPrnSw = 0
        '起動時にラベルが無い時に直接プリントした場合、ラベルの表示が「する」が有効になるため処理追加（2009/11/19)
        MintLabelON = 0

        For i = 1 To mcolZukeis.Count
            Zukei_Renamed = mcolZukeis(i)
            ' Labels count as present when any group lies in 1–399 or is 800 or higher.
            If (Zukei_Renamed.lngGroopNo > 0 And Zukei_Renamed.lngGroopNo < 400) Or Zukei_Renamed.lngGroopNo >= 800 Then
                MintLabelON = 1
                Exit For
            End If
            Zukei_Renamed = Nothing
        Next i

        '装飾記号の中で最も大きい給排気量の値を表示したい
        'あらかじめ大きい値はゼロにおいておく
        gintSymbolVentSizeCode = 0
        gintSymbolVentSizePer = 100
        ' The first damper (types 14–16) whose percentage differs from 100 supplies both the code
        ' and the percentage. If no damper differs, the defaults 0 and 100 remain.
        For Each Zukei_Renamed In mcolZukeis
            If Zukei_Renamed.intType = 14 Or Zukei_Renamed.intType = 15 Or Zukei_Renamed.intType = 16 Then
                'ダンパの時
                If Zukei_Renamed.lngValue8 <> gintSymbolVentSizePer Then
                    gintSymbolVentSizeCode = Zukei_Renamed.lngValue7
                    gintSymbolVentSizePer = Zukei_Renamed.lngValue8
                    Exit For
                End If
            End If
        Next Zukei_Renamed
        i2 = 0
        For i3 = 0 To cboVentSize.Items.Count - 1
            ' lstVentSize holds the percentage for each entry of cboVentSize at the same index.
            ' When no entry matches, index 2 is selected as the 100% entry.
            If lstVentSize.Items(i3) = gintSymbolVentSizePer Then
                cboVentSize.SelectedIndex = i3
                i2 = 1
                Exit For
            End If
        Next i3
        If i2 = 0 Then
            '見つからなかった場合、100％を選択する。
            cboVentSize.SelectedIndex = 2
        End If
        Call SetHanreiKigouDisp()

        If L_W.PlanNo > 50 Then
        Else
        End If


        '# ページOUTでタイマーを止めるとオートセーブによるエラー.
        AutoSaveTimer.Start()

        'ページINでデータ変換
        Call Vent_Kaizyo()


        ProcessPageInEdit1 = True
    End Function

    Public Function ProcessPageOutEdit1() As Boolean

        Dim Index As Short
        Dim i As Short

        Index = L_W.ZumenID - 1

        '成功していない場合は、
        ProcessPageOutEdit1 = False

        ' Figure data is saved first. For plans below 50, a failed part-number check shows the
        ' dialog, and Cancel or mintSymbolChk_OK = 1 returns False before the layout is saved or
        ' anything is cleared. The dialog is disposed on every path.
        Call UpdateZukeiData(1)
        If L_W.PlanNo < 50 Then
            If chkSymbol_Hinban() = False Then
                If diaSymbolChk.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                    diaSymbolChk.Dispose()
                    Exit Function
                Else
                    If diaSymbolChk.mintSymbolChk_OK = 1 Then
                        diaSymbolChk.Dispose()
                        Exit Function
                    Else
                        diaSymbolChk.Dispose()
                    End If
                End If
            End If
        End If

        'レイアウトデータの更新

        Call UpdateLayoutData()

        ' The timer is stopped before the collections are emptied so that autosave does not run on
        ' a half-cleared drawing.
        AutoSaveTimer.Stop()
        '平面図に読込んだ図面を消す
        For i = 1 To mcolZukeis.Count
            ' The loop bound is evaluated once, so removing item 1 Count times empties the
            ' collection.
            Call mcolZukeis.Remove(1)
        Next i
        For i = 1 To mcolZukeisDuctPlan.Count
            Call mcolZukeisDuctPlan.Remove(1)
        Next i
        For i = 1 To mcolZukeisEdit2Area.Count
            Call mcolZukeisEdit2Area.Remove(1)
        Next i

        leadMain(Index).Bitmap = 0
        'クリップボードを消す
        mzukeiClipboard = Nothing

        'テーブルフェイズ　ＯＣＸにて設定
        gcmd.CommandText = "Update tblPhase SET mcintPhaseEdit1 = 1"
        ' The phase flag is written before the function reports success.
        gcmd.ExecuteNonQuery()

        ProcessPageOutEdit1 = True
        System.Windows.Forms.Application.DoEvents()
    End Function

    Public Function ProcessPageOutPh09() As Boolean

        Dim Index As Short
        Dim lngTemp2 As Short
        Dim i2 As Short
        Dim i As Short

        Index = L_W.ZumenID - 1
        '現在表示している図面ID
        lngTemp2 = L_W.ZumenID
        ProcessPageOutPh09 = True

        ' The check runs only with several drawings, eco mode on with customer and sales settings
        ' both 0, and a plan number below 50. In every other case the function returns True at
        ' once.
        If L_W.ZumenCnt = 1 Then
            Exit Function
        End If

        If gIni.intEcoMode = 1 And gIni.intCustomer = 0 And gIni.intEigyou = 0 Then
            '処理なし
        Else
            Exit Function
        End If

        Select Case L_W.PlanNo
            Case Is < 50
                '処理なし
            Case Else
                Exit Function
        End Select

        '処理１回のみしか通さないように処理修正（2001/10/02）
        ProcessPageOutPh09 = False

        Dim mintReturnErr As Short
        mintReturnErr = False

        ' ZumenID is switched to each other drawing so that ReadRoomData and chkSymbol_Hinban act
        ' on it. The loop stops at the first drawing that fails.
        For i2 = 1 To L_W.ZumenCnt
            If i2 <> lngTemp2 Then
                L_W.ZumenID = i2
                '図面を読み込む前に既存の部屋リストデータを消す
                intRoomRowColChg = 1
                Call ReadRoomData(flexRoomEdit1, 1)

                For i = flexRoomEdit1.Rows.Count - 1 To 1 Step -1
                    If flexRoomEdit1.Item(i, 29) = "#" Or Trim(CStr(flexRoomEdit1.Item(i, 29))) = "" Then
                        flexRoomEdit1.RemoveItem(i)
                    End If
                Next i
                intRoomRowColChg = 0

                If chkSymbol_Hinban() = False Then
                    mintReturnErr = 1
                    Exit For
                End If
            End If
        Next i2

        If mintReturnErr = 1 Then
            ProcessPageOutPh09 = False
            ' After Exit For, i2 is the failing drawing's number. For example, a failure on
            ' drawing 3 gives tab and leadMain index 2 with ZumenID set back to 3.
            i2 = i2 - 1
            L_W.ZumenID = i2 + 1
            '品番が無かった図面へもどる。
            Index = L_W.ZumenID - 1
            TabControl.SelectedIndex = i2
            ' If reopening the drawing fails, the function returns False with the cursor restored.
            If ProcessPageInEdit1() = False Then
                Me.Cursor = System.Windows.Forms.Cursors.Default
                Exit Function
            End If

            '表示の即時化
            DisplayPage()

            '全画面で使えるようにする
            If WindowState = System.Windows.Forms.FormWindowState.Maximized Then
                leadMain(i2).Dock = System.Windows.Forms.DockStyle.Fill
            End If

            leadMain(i2).ForceRepaint()
            Me.Cursor = System.Windows.Forms.Cursors.Default

            ' Cancel or mintSymbolChk_OK = 1 keeps False so the user stays on the reopened
            ' drawing. Any other outcome returns True.
            If diaSymbolChk.ShowDialog = Windows.Forms.DialogResult.Cancel Then
                Call diaSymbolChk.Dispose()
                Exit Function
            Else
                If diaSymbolChk.mintSymbolChk_OK = 1 Then
                    Call diaSymbolChk.Dispose()
                    Exit Function
                Else
                    Call diaSymbolChk.Dispose()
                    ProcessPageOutPh09 = True
                End If
            End If
        Else
            '品番が無かった図面が無かったのでスルーする(2002/05/21)
            L_W.ZumenID = lngTemp2
            ' The room grid still holds the last drawing checked, so it is reloaded and filtered
            ' for the original drawing.
            intRoomRowColChg = 1
            Call ReadRoomData(flexRoomEdit1, 1)
            For i = flexRoomEdit1.Rows.Count - 1 To 1 Step -1
                If flexRoomEdit1.Item(i, 29) = "#" Or Trim(CStr(flexRoomEdit1.Item(i, 29))) = "" Then
                    flexRoomEdit1.RemoveItem(i)
                End If
            Next i
            intRoomRowColChg = 0
            ProcessPageOutPh09 = True
        End If
    End Function
End Class
