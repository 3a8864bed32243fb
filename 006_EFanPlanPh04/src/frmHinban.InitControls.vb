' Prepares the product-number form's controls when it loads. It binds numbered designer controls
' into arrays and fills the room-type combo from a code table. It then reads equipment names from
' the master database into cboKikiSyu and four hidden lists, which are filled in lockstep so that
' one index means the same equipment in each. After that it fills the fixed-choice combos, lays
' out the two C1FlexGrid grids and caches FD-grid column widths into module fields for printing.
' Settings read here (gintHinbanSw, L_W.PlanGroupNo, gIni flags) choose the query mode, the
' connection and which check boxes appear.
Option Strict Off
Option Explicit On

''===============================================================================
''   モジュール名    ：品　番
''
''   機能　　　　　　：各タブに入っている各品番の表示及び入力を制御する
''
''   改造履歴　　　　：2006/05/21 FD品番対応
''　                 ：2006/07/12 FD品番ダイアログ対応
''===============================================================================

Partial Friend Class frmHinban
    Inherits System.Windows.Forms.Form


    '品番コントロール：3セット

    Private Sub InitilizeControls()
        '配列の設定
        leadHinban(0) = leadHinban_0
        ' Index n of each array refers to the designer control with suffix _n, so other code can
        ' address a set by index; leadHinban, cmdHontai and lblHinban get entries 0 to 2 here,
        ' txtHinban gets 0 and 1.
        leadHinban(1) = leadHinban_1
        leadHinban(2) = leadHinban_2
        cmdHontai(0) = cmdHontai_0
        cmdHontai(1) = cmdHontai_1
        cmdHontai(2) = cmdHontai_2
        lblHinban(0) = lblHinban_0
        lblHinban(1) = lblHinban_1
        lblHinban(2) = lblHinban_2
        txtHinban(0) = txtHinban_0
        txtHinban(1) = txtHinban_1
        '「品　番」タブの操作
        Dim strHinNm As String
        Dim intCount As Short
        Dim lngNo As Short
        ' intMode becomes the Node value of the query: 1 when gintHinbanSw is 0, otherwise 2.
        Dim intMode As Short  'モード 機器とＦＤでは、違うので、混乱防止に入れた。
        Dim strHinNmOld As String
        Dim intHoodCtrl As Short
        Dim intFlg_N As Integer  'FD品番は統一コードから除く処理を追加
        Dim intSW_ONOFF As Short

        ' Both branches fill the combo from code table "RoomType3" and select the first item
        ' before appending "(未指定)", so the unspecified entry is last and not the default; for any
        ' other gintHinbanSw value the combo is left untouched.
        If gintHinbanSw = 0 Then
            Call SetCodeFigureforCombo("RoomType3", "Name", cboRoomType)
            cboRoomType.SelectedIndex = 0
            cboRoomType.Items.Add("(未指定)")
        ElseIf gintHinbanSw = 1 Then
            Call SetCodeFigureforCombo("RoomType3", "Name", cboRoomType)
            cboRoomType.SelectedIndex = 0
            cboRoomType.Items.Add("(未指定)")
        End If

        strHinNm = ""

        intFlg_N = 0 'FD品番は統一コードから除く処理を追加

        intMode = 0

        strHinNmOld = ""

        intHoodCtrl = 0

        intSW_ONOFF = 0 'HP(新スイッチ付き)

        If gintHinbanSw = 0 Then
            intMode = 1
        Else
            intMode = 2
        End If

        '品番の統一コード用の機種選択コンボボックス初期化
        cboKikiSyu.Items.Clear()
        lstKikiType.Items.Clear()
        lstKikiFlg_N.Items.Clear()  'FD品番は統一コードから除く処理を追加
        lstHoodCtrl.Items.Clear()  'PHASE2
        lstSW_ONOFF.Items.Clear() 'HP(新スイッチ付き)

        '品番のタブコードを取得し変数に格納
        If L_W.PlanGroupNo = 1 Then
            gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
        Else
            gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
        End If

        'Parameterの有無チェックを追加 2004/1/28 Start
        If gIni.intEcoMode = 0 Then
            gcmdMstHinAuto.CommandText = "select * from tblHinDisplayList_ND WHERE GroupNo=" & L_W.PlanGroupNo & " AND Node=" & intMode & " AND mesc<>1 Order by Node,RecNo"
        ElseIf gIni.intCustomer = 1 And L_W.PlanGroupNo = 1 Then
            gcmdMstHinAuto.CommandText = "select * from tblHinDisplayList_ND WHERE GroupNo=" & L_W.PlanGroupNo & " AND Node=" & intMode & " AND mesc<>1 Order by Node,RecNo"
        Else
            gcmdMstHinAuto.CommandText = "select * from tblHinDisplayList_ND WHERE GroupNo=" & L_W.PlanGroupNo & " AND Node=" & intMode & " Order by Node,RecNo"
        End If
        'Parameterの有無チェックを追加 2004/1/28 End
        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader()
        ' Rows come ordered by Node and RecNo, and only a row whose NodeName differs from the
        ' previous row adds entries, so a run of equal names yields one entry; a name that returns
        ' after a different one is added again.
        Do Until gdbRDMstHinAuto.Read = False
            If gdbRDMstHinAuto.Item("NodeName") = strHinNmOld Then
                '同一機種名なので読み飛ばし
            Else
                '機種名が変わった時点
                If IsDBNull(gdbRDMstHinAuto.Item("NodeName")) Then
                    strHinNm = ""
                Else
                    strHinNm = gdbRDMstHinAuto.Item("NodeName")
                End If

                'FD品番は統一コードから除く処理を追加
                intFlg_N = gdbRDMstHinAuto.Item("KikiFlg_N").ToString()
                lngNo = GetKikiType(intFlg_N)

                'PHASE2 HP(統一コードでも除外)
                intHoodCtrl = gdbRDMstHinAuto.Item("HoodCtrl").ToString()

                'HP(新スイッチ付き)
                intSW_ONOFF = CIntSafty(gdbRDMstHinAuto.Item("SW_ONOFF").ToString())


                '機種コンボに機種名とレコード位置を格納
                cboKikiSyu.Items.Add(strHinNm)
                '機種のタイプを判別するために格納
                lstKikiType.Items.Add(lngNo)
                'FD品番は統一コードから除く処理を追加
                lstKikiFlg_N.Items.Add(intFlg_N)

                'PHASE2 HP(統一コードでも除外)
                lstHoodCtrl.Items.Add(intHoodCtrl)

                'HP(新スイッチ付き)
                lstSW_ONOFF.Items.Add(intSW_ONOFF)

            End If
            ' Stored after every row, not only on a change, so the next row compares with its
            ' direct predecessor; a first row whose NodeName is "" matches the initial value and
            ' adds nothing.
            strHinNmOld = gdbRDMstHinAuto.Item("NodeName")
        Loop
        ' The reader is a shared field; closing it frees the connection for the next command that
        ' uses gcmdMstHinAuto.
        gdbRDMstHinAuto.Close()

        'cboColorの機種色初期化
        With cboColor
            ' Order fixes the index of each color; SelectedIndex 0 makes the first color the
            ' default, and "(未指定)" sits last at index 3.
            .Items.Add("ﾎﾜｲﾄ系")
            .Items.Add("ﾍﾞｰｼﾞｭ系")
            .Items.Add("黒")
            .Items.Add("(未指定)") 'ビルマル対応
            .SelectedIndex = 0
        End With

        '品番のLW設定初期値設定
        With cboLH
            .Items.Add("強")
            .Items.Add("弱")
            .Items.Add("(未指定)") 'ビルマル対応
            .SelectedIndex = 0
        End With

        '品番のSW設定初期値設定
        With cboSw
            .Items.Add("有")
            .Items.Add("無")
            .SelectedIndex = 0
        End With

        '品番の個数の初期化
        With txtMax
            .MaxLength = 2
            .Text = "1"
        End With

        ' One fixed header row and one data row; of the 25 columns only 0 to 5 get a visible
        ' width, while 6 to 24 stay at width 0 and hold data unseen.
        With flexHinban
            .Rows.Count = 2
            .Cols.Count = 25
            .Rows.Fixed = 1
            .Cols.Fixed = 0
            .SetData(0, 0, "ノッチ")
            .SetData(0, 1, "排気")
            .SetData(0, 2, "有効")
            .SetData(0, 3, "給気")
            .SetData(0, 4, "　品　　　名 ") '１項目にBCNID追加
            .SetData(0, 5, " 品  番") '１項目にBCNID追加
            .SetData(0, 6, "個数")
            .SetData(0, 7, "   屋外ﾌｰﾄﾞ")
            .SetData(0, 8, " 品  番") '１項目にBCNID追加
            .SetData(0, 9, "個数")
            .SetData(0, 10, "   スイッチ")
            .SetData(0, 11, " 品  番") '１項目にBCNID追加
            .SetData(0, 12, "個数")
            ' Widths are multiples of lblDummy.Width, so they follow that label's size: a 10-pixel
            ' label gives column 0 a width of 35 and column 4 a width of 100.
            .Cols(0).WidthDisplay = lblDummy.Width * 3.5
            .Cols(1).WidthDisplay = lblDummy.Width * 2
            .Cols(2).WidthDisplay = lblDummy.Width * 2
            .Cols(3).WidthDisplay = lblDummy.Width * 2
            .Cols(4).WidthDisplay = lblDummy.Width * 10 '１項目にBCNID追加
            .Cols(5).WidthDisplay = lblDummy.Width * 7
            .Cols(6).WidthDisplay = 0
            .Cols(7).WidthDisplay = 0
            .Cols(8).WidthDisplay = 0
            .Cols(9).WidthDisplay = 0
            .Cols(10).WidthDisplay = 0
            .Cols(11).WidthDisplay = 0
            .Cols(12).WidthDisplay = 0
            .Cols(13).WidthDisplay = 0
            .Cols(14).WidthDisplay = 0
            .Cols(15).WidthDisplay = 0
            .Cols(16).WidthDisplay = 0
            .Cols(17).WidthDisplay = 0
            .Cols(18).WidthDisplay = 0
            .Cols(19).WidthDisplay = 0
            .Cols(20).WidthDisplay = 0
            .Cols(21).WidthDisplay = 0
            .Cols(22).WidthDisplay = 0
            .Cols(23).WidthDisplay = 0
            .Cols(24).WidthDisplay = 0
            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
            .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None

            ' Selects row 1 across every column, matching the whole-row selection mode set above.
            .Row = 1
            .RowSel = 1
            .Col = 0
            .ColSel = .Cols.Count - 1

        End With

        '図のコントロールの初期化
        For intCount = 0 To leadHinban.GetUpperBound(0) - 1
            With leadHinban(intCount)
                .PaintSizeMode = 3 'lfnStretchToFit = 3
                .FrameThickness = 1 'lngFrameThickness

                .FrameInnerThickness = 0

                .FrameOuterThickness = 0

                .FrameColor = Color.Black
            End With
        Next intCount

        With leadKiki
            .PaintSizeMode = 3 'lfnStretchToFit = 3
            .FrameThickness = 1 'lngFrameThickness

            .FrameInnerThickness = 0 'lngFrameThickness

            .FrameOuterThickness = 0 'lngFrameThickness

            .FrameColor = Color.Black 'lngFrameColor
        End With

        ' The FD frame is placed at 10, 385 and starts hidden.
        With fraKiki
            .Left = 10
            .Top = 385
            .Visible = False
        End With
        'FD品番ダイアログのInit
        With flexKiki
            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
            .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
            '列数
            .Cols.Count = 12

            '列の見出し
            .SetData(0, 0, "生産区分")
            .SetData(0, 1, "備考")
            .SetData(0, 2, "品番")
            .SetData(0, 3, "品名")
            .SetData(0, 4, "FD")
            .SetData(0, 5, "網")
            .SetData(0, 6, "価格(税抜)")
            .SetData(0, 7, "色")
            .SetData(0, 8, "材質")
            .SetData(0, 9, "形状")
            .SetData(0, 10, "用途")
            .SetData(0, 11, "Flg")

            .Row = 1
            .RowSel = 1

            .Col = 0
            .ColSel = .Cols.Count - 1
            '列幅の設定
            '品名列を広げるため生産区分列を広げる
            .Cols(0).WidthDisplay = 2 * .Cols(0).WidthDisplay
            .Cols(2).WidthDisplay = 120
            .Cols(3).WidthDisplay = 230
            'ユーザー表示用に選択された製品区分、晩産区分等を隠しカラムに格納する際、
            '値が00になる為、隠しカラムの幅を0にする
            .Cols(11).WidthDisplay = 0


        End With


        ''改良品印刷時の為にコントロールの位置および幅を取得しておく
        mintColWidth_Kubun = flexKiki.Cols(0).WidthDisplay
        mintColWidth_Bikou = flexKiki.Cols(1).WidthDisplay
        mintColWidth_HinName = flexKiki.Cols(3).WidthDisplay
        mintColWidth_Hinban_FD = flexKiki.Cols(4).WidthDisplay
        mintColWidth_Ami = flexKiki.Cols(5).WidthDisplay

        mintColWidth_Color = flexKiki.Cols(7).WidthDisplay
        mintColWidth_Zaisitu = flexKiki.Cols(8).WidthDisplay
        mintColWidth_Keijyou = flexKiki.Cols(9).WidthDisplay
        mintColWidth_Youto = flexKiki.Cols(10).WidthDisplay

        ' Both duct buttons take cmdQhiBu's position, so the three buttons share one spot on the
        ' form.
        cmdDuctSyu.Left = cmdQhiBu.Left
        cmdDuctSyu.Top = cmdQhiBu.Top

        cmdDuctExten.Left = cmdQhiBu.Left
        cmdDuctExten.Top = cmdQhiBu.Top


        ''FY品番コンボボックス追加
        With cboFYVB
            .Items.Add("FY品番")
            .Items.Add("VB品番")
            ' "他社" is inserted only when mintOtherFD_Disp is 1, so "(未指定)" lands at index 3 in
            ' that case and at index 2 otherwise.
            If frmMain.mintOtherFD_Disp = 1 Then
                .Items.Add("他社")
            End If
            .Items.Add("(未指定)")
            .SelectedIndex = 0
        End With

        '//== 標準リストに戻すチェックボタン 2012.10.18 ============================
        With chkKikiListPes
            .Checked = False
            .Text = "標準リストに戻す"

            ' Both reset check boxes appear only when intEcoMode is 1, start unchecked, and are
            ' disabled for plan group 1.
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
        '//== 標準リストに戻すチェックボタン 2012.10.18 ============================

        '//== 標準リストに戻すチェックボタン 2012.10.18 ============================
        With chkKikiListPesHood
            .Checked = False
            .Text = "標準リストに戻す"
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

        With lblLVMainPN
            .Text = ""
        End With

        '//== 最大セット数の設定変更 2014.03.11 ====================================
        With NumDai
            ' Raises the upper limit of NumDai to 999, while the label text below states a range
            ' of 1 to 99.
            .Maximum = 999
        End With

        lblStatic_12.Text = "最大ｾｯﾄ数：(1～99)"

        '１ｾｯﾄ時以外の非選択使用時に設置のみとするチェック処理用
        With lblHinbanL
            ' The label gets cmdLouver's left edge and sits 3 units above the button, starting
            ' hidden.
            .Left = cmdLouver.Left
            .Top = cmdLouver.Top - lblHinbanL.Height - 3
            .Visible = False
        End With

    End Sub
End Class
