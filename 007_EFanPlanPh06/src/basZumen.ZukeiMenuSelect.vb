' Handles clicks on the drawing toolbar for the sheet control of the active tab, and sets the
' editing mode that later input depends on. ZukeiMenuSelect first drops or blocks most buttons
' while a range selection is active (mcintRangeMode = 1). It then maps the button name to an
' action: zoom alignment, undo, delete, rotation, pasting a symbol by numeric code, or switching
' into a drawing mode through ChangeMode. ChangeMode drops the selection and range shapes when
' leaving selection mode, and sets the rubber band and cursor on the sheet control. It also
' enables toolbar buttons to fit the selected shape and records the new mode in mintCurrentMode,
' which its next call reads before overwriting.
Option Strict Off
Option Explicit On
Partial Module basZumen


    '''**********************************************************************************
    ''' <summary>
    '''   図形選択時のメニュー選択
    ''' </summary>
    ''' <param name="Button">押されたツールバーボタン</param>
    ''' <remarks>
    '''   [引  数]    1 Button        As ToolStripButton
    ''' </remarks>
    '''**********************************************************************************
    Public Sub ZukeiMenuSelect(ByVal Button As ToolStripButton)
        ' Starts at 0 and is set to 1 only by the range-mode Delete check, where it stops the
        ' click before anything is removed.
        Dim intDeleteFlag As Short      '削除不可フラグ
        Dim intZukeiPaste As Short      '貼り付けモード
        Dim intCnt As Short             '
        Dim intTab As Short             'ファンプランニングのタブ番号
        ' Positive values go with the left-rotation buttons and negative with the right ones; the
        ' size is 45 or 90.
        Dim intRotate As Integer        '回転用
        Dim objZukei As Zukei
        Dim strButtonName As String     'ボタン名
        Dim LeadX As AxTalsaZa.AxLEAD

        ' The selected tab index picks which sheet control in leadMain receives the repaints
        ' below.
        intTab = CType(frmMain.TabControl.SelectedIndex, Short)
        LeadX = frmMain.leadMain(intTab)

        ' While a range selection is active, most buttons end the click here. Names not listed,
        ' such as Undo, Bezier3, AreaBox and the Ventilation variants with a letter suffix, fall
        ' through to the main dispatch unchanged.
        If mcintRangeMode = 1 Then
            strButtonName = Button.Name
            Select Case strButtonName
                ' An empty case: these buttons pass on to the main Select below even in range
                ' mode.
                Case "AlignSource", _
                     "AlignAll", _
                     "AlignWidth", _
                     "ToolStripButton0", _
                     "SelectNow", _
                     "Zoom"
                Case "SelectNext", _
                     "Copy", _
                     "Paste"
                    Exit Sub
                Case "Delete"
                    ' Only the first shape with blnSelect set is examined; the loop leaves at it,
                    ' and a group number of 500 there blocks the delete.
                    For Each objZukei In mcolZukeis
                        If objZukei.blnSelect = True Then
                            '変更不可
                            If objZukei.lngGroopNo = 500 Then intDeleteFlag = 1
                            Exit For
                        End If
                    Next
                    If intDeleteFlag = 1 Then
                        Exit Sub
                    End If
                Case "RotateL"
                    Exit Sub
                Case "RotateL45"
                    Exit Sub
                Case "RotateR45"
                    Exit Sub
                Case "RotateR"
                    Exit Sub

                    '2015/10/18 add
                Case "TextEdit"
                    Exit Sub

                    '2007/11/13 追加 図形選択されてる場合は、
                Case "SymbolFan"                '扇風機
                    Exit Sub

                Case "SymbolFan2"               '扇風機２
                    Exit Sub

                Case "SymbolFan3"               '扇風機３
                    Exit Sub

                Case "SymbolFan4"               '扇風機４
                    Exit Sub

                Case "SymbolFan5"               '扇風機５
                    Exit Sub

                Case "SymbolFan6"               '扇風機６
                    Exit Sub

                Case "SymbolFan7"               '扇風機７
                    Exit Sub

                Case "SymbolFan8"               '扇風機８
                    Exit Sub

                Case "Ventilation0"             '換気口
                    Exit Sub

                Case "Ventilation1"             '局所換気
                    Exit Sub

                Case "Ventilation2"             '8頭分換気
                    Exit Sub

                Case "Box"                      '四角
                    Exit Sub

                Case "Box2"                     '四角
                    Exit Sub

                Case "Box3"                     '四角
                    Exit Sub

                Case "Line"                     '直線
                    Exit Sub

                Case "Arrow"                    '直線
                    Exit Sub

                Case "FatLine"                  '太線
                    Exit Sub

                Case "FatLine2"                 '太線
                    Exit Sub

                Case "Bezier"                   '角丸
                    Exit Sub

                Case "Bezier2"                  '角丸
                    Exit Sub

                Case "EditText"                 ' 選択中の文字を編集
                    Exit Sub

            End Select
        End If

        ' Main dispatch on the button name; each case either acts on the selected shapes or hands
        ' a mode number to ChangeMode.
        strButtonName = Button.Name
        Select Case strButtonName
            Case "AlignSource", "AlignAll", "AlignWidth", "ToolStripButton0"
                Call ZoomAlign(Button)
                ' The sheet is repainted after zoom alignment so the new view shows at once.
                LeadX.ForceRepaint()
                '2012/06/04 add start
            Case "SelectNow"
                ' Toolbar items 3 and 4 work as a pair: SelectNow checks 3 and unchecks 4, and
                ' Zoom does the reverse, so only one shows as pressed. They are found by position,
                ' so reordering the toolbar changes which buttons these lines touch.
                CType(frmMain.tlbMain.Items(4), ToolStripButton).Checked = False
                ' In phases 4 and 5 selection starts in mode 3, which ChangeMode gives the rubber
                ' band and crosshair cursor. Other phases go to mode 0, which gets cursor 0 and no
                ' rubber band. intTab is reused here as a mode number, not a tab index.
                If L_W.PhaseNo = 5 Or L_W.PhaseNo = 4 Then
                    intTab = 3
                    Call ChangeMode(intTab)
                Else
                    Call ChangeMode(0)
                    LeadX.ForceRepaint()
                End If
                CType(frmMain.tlbMain.Items(3), ToolStripButton).Checked = True
                '2012/06/04 add end
            Case "Zoom"
                '---   オリジナル   ---
                CType(frmMain.tlbMain.Items(3), ToolStripButton).Checked = False
                ' Mode 1 gets cursor 99 in ChangeMode and no rubber band.
                Call ChangeMode(1)
                CType(frmMain.tlbMain.Items(4), ToolStripButton).Checked = True
            Case "SelectNext"
                Call SelectNextZukei()
            Case "Undo"
                Call UndoFileGet()
                LeadX.ForceRepaint()
            Case "Delete"
                ' The undo snapshot is taken before the shapes change, as in every rotation case
                ' below; the Undo case reads it back with UndoFileGet.
                Call UndoFileSet()
                Call DeleteZukei()
                ' MintLabelON is recomputed from the shapes left after the delete. It becomes 1
                ' once any shape has a group number from 1 to 399, or 800 and above other than
                ' 8888; otherwise it stays 0.
                MintLabelON = 0
                For intCnt = 1 To mcolZukeis.Count
                    objZukei = CType(mcolZukeis.Item(intCnt), Zukei) '2013/05/20
                    ' And binds tighter than Or, so the test reads (g > 0 And g < 400) Or g >=
                    ' 800. Example: group 8888 passes this test but is skipped by the next line,
                    ' group 500 fails it, and group 900 sets the flag and ends the loop.
                    If objZukei.lngGroopNo > 0 And objZukei.lngGroopNo < 400 Or objZukei.lngGroopNo >= 800 Then
                        If objZukei.lngGroopNo = 8888 Then
                        Else
                            MintLabelON = 1
                            Exit For
                        End If
                        objZukei = Nothing
                    End If
                Next
                LeadX.ForceRepaint()
            Case "RotateL"
                Call UndoFileSet()
                ' gblnLotateSw is set True only around the 45-degree calls below and cleared right
                ' after, so here it is normally False and the turn is 90 degrees. If it is left
                ' True elsewhere, this button turns by 45 instead. It is cleared afterwards either
                ' way.
                If gblnLotateSw = True Then
                    intRotate = 45
                    Call RotateZukei(intRotate)
                Else
                    intRotate = 90
                    Call RotateZukei(intRotate)
                End If
                gblnLotateSw = False
            Case "RotateL45"
                Call UndoFileSet()
                ' The switch stays True for the whole RotateZukei call and is reset after, so it
                ' is not left set for the next click.
                gblnLotateSw = True
                intRotate = 45
                Call RotateZukei(intRotate)
                gblnLotateSw = False
            Case "RotateR45"
                Call UndoFileSet()
                gblnLotateSw = True
                intRotate = -45
                Call RotateZukei(intRotate)
                gblnLotateSw = False
            Case "RotateR"
                Call UndoFileSet()
                If gblnLotateSw = True Then
                    intRotate = -45
                    Call RotateZukei(intRotate)
                Else
                    intRotate = -90
                    Call RotateZukei(intRotate)
                End If
                gblnLotateSw = False
            Case "SymbolFan"                '扇風機
                ' intZukeiPaste is the symbol code handed to PasteSymbol. Fans 1 to 7 use their
                ' own number, while the later buttons use larger codes such as 95, 94, 9401 to
                ' 9403, 801 and 901.
                intZukeiPaste = 1
                Call PasteSymbol(intZukeiPaste)
            Case "SymbolFan2"               '扇風機２
                intZukeiPaste = 2
                Call PasteSymbol(intZukeiPaste)
            Case "SymbolFan3"               '扇風機３
                intZukeiPaste = 3
                Call PasteSymbol(intZukeiPaste)
            Case "SymbolFan4"               '扇風機４
                intZukeiPaste = 4
                Call PasteSymbol(intZukeiPaste)
            Case "SymbolFan5"               '扇風機５
                intZukeiPaste = 5
                Call PasteSymbol(intZukeiPaste)
            Case "SymbolFan6"               '扇風機６
                intZukeiPaste = 6
                Call PasteSymbol(intZukeiPaste)
            Case "SymbolFan7"               '扇風機７
                intZukeiPaste = 7
                Call PasteSymbol(intZukeiPaste)
            Case "SymbolFan8"             '扇風機８
                intZukeiPaste = CType(95, Short)
                Call PasteSymbol(intZukeiPaste)
            Case "Ventilation0"             '換気口
                intZukeiPaste = CType(94, Short)
                Call PasteSymbol(intZukeiPaste)
            Case "Ventilation0U"            '換気口（上側消し)
                intZukeiPaste = CType(9401, Short)
                Call PasteSymbol(intZukeiPaste)
            Case "Ventilation0R"            '換気口（右側消し)
                intZukeiPaste = CType(9402, Short)
                Call PasteSymbol(intZukeiPaste)
            Case "Ventilation0D"            '換気口（下側消し)
                intZukeiPaste = CType(9403, Short)
                Call PasteSymbol(intZukeiPaste)
            Case "Ventilation1"             '局所換気
                intZukeiPaste = 8
                Call PasteSymbol(intZukeiPaste)
            Case "Ventilation1D"            '局所換気（灰色）
                intZukeiPaste = CType(801, Short)
                Call PasteSymbol(intZukeiPaste)
            Case "Ventilation2"             '換気量
                intZukeiPaste = 9
                Call PasteSymbol(intZukeiPaste)
            Case "Ventilation2D"            '換気量（灰色）  '2007/11/13 追加
                intZukeiPaste = CType(901, Short)
                Call PasteSymbol(intZukeiPaste)

            ' Drawing buttons only switch ChangeMode into a drawing mode number, and nothing is
            ' drawn here. Modes 8 to 29 get the crosshair cursor there.
            Case "Box"                      '四角、一般、Box
                Call ChangeMode(CType(8, Short))
            Case "Box2"
                Call ChangeMode(CType(10, Short))
            Case "Box3"
                Call ChangeMode(CType(11, Short))
            Case "Line"                     '直線
                Call ChangeMode(CType(14, Short))
            Case "Arrow"                    '矢印
                Call ChangeMode(CType(20, Short))
            Case "FatLine"                  '太線
                Call ChangeMode(CType(LR_LOADFROMFILE, Short))
            Case "FatLine2"                  '太線２ 2007/12/14 ADD
                Call ChangeMode(CType(18, Short))
            Case "Bezier"                   '角丸
                Call ChangeMode(CType(26, Short))
            Case "Bezier2"                   '角丸
                Call ChangeMode(CType(28, Short))
            Case "Bezier3"                   '角丸 余白
                Call ChangeMode(CType(64, Short))
                ' Each Bezier3 click starts a new group: the sequence number restarts at 1 and the
                ' group number goes up by one, for example from 3 to 4. Mode 64 falls to the Else
                ' case of ChangeMode's cursor Select, so the cursor becomes 0.
                mlngBezierSeqNumber3 = 1
                mlngGroopNo3 = mlngGroopNo3 + 1
            Case "AreaBox"                   '範囲の四角（アップロード時にチェック不要）2008/12/27 ADD
                Call ChangeMode(CType(69, Short))
                ' Same pattern as Bezier3, with AreaBox's own counters; mode 69 gets the crosshair
                ' cursor.
                mlngAreaBoxSeqNumber = 1
                mlngAreaGroopNo = mlngAreaGroopNo + 1
        End Select

    End Sub

    '''' <summary>
    '''' モード設定変更
    '''' </summary>
    '''' <param name="intMode">モードNo.</param>
    '''' <remarks>
    '''' </remarks>
    Public Sub ChangeMode(ByRef intMode As Short)

        '---------------------------------------------------------------------------
        '   処理位置設定
        '                                           最終更新：2008/02/15
        '   [引  数]
        '           intMode         ::モード        
        '   [解  説]
        '       1:範囲選択    2:選択        3:以前の図形選択
        '       4:以降の図形選択    6:編集    7:範囲選択
        '---------------------------------------------------------------------------
        Dim intCnt As Short         'ループ用ワーク
        ' intMode is ByRef but only read. Callers pass literals or CType results, which VB passes
        ' as temporaries, so no caller variable changes.
        Dim intTab As Short         'ファンプランニングのシート情報
        Dim objZukei As Zukei       '図形情報
        Dim LeadX As AxTalsaZa.AxLEAD         'ファンプランニングのシート情報


        objZukei = Nothing

        intTab = CType(frmMain.TabControl.SelectedIndex, Short)
        ' With no tab selected there is no sheet control to set up, so nothing changes,
        ' mintCurrentMode included.
        If intTab = -1 Then
            Exit Sub
        End If

        LeadX = frmMain.leadMain(intTab)

        '---------------------------------------------------------------------
        '   処理位置設定（範囲解除） 2007/11/20 追加
        '       選択時に範囲選択がある場合は選択を解除する。
        '---------------------------------------------------------------------
        If mintCurrentMode = 2 Then
            ' Leaving selection mode (previous mode 2) for any mode under 30 drops the current
            ' selection; modes 30 and up keep it. The check uses mintCurrentMode before it is
            ' overwritten at the end.
            If intMode < 30 Then
                '全ての図形を選択から解除
                For Each objZukei In mcolZukeis
                    ' The loop stops at the first selected shape, so only that one is cleared
                    ' here; the range branch below clears the rest when range mode is on.
                    If objZukei.blnSelect = True Then
                        objZukei.blnSelect = False
                        Exit For
                    End If
                Next objZukei
                objZukei = Nothing
                '全体
                '範囲選択の場合
                If mcintRangeMode = 1 Then
                    '範囲選択解除
                    intCnt = 0
                    '2013/05/20
                    intCnt = CType(mcolZukeis.Count, Short)
                    ' The walk runs from the last index down to 1 because Remove shifts later
                    ' items down, and counting upward would skip the item after each removal.
                    ' Example: with 5 shapes and item 4 removed, the next read is item 3, whose
                    ' index is unaffected.
                    Do While intCnt >= 1
                        '範囲選択図形をコレクションから消す
                        objZukei = CType(mcolZukeis.Item(intCnt), Zukei)
                        ' Type 44 shapes, and type 0 shapes in group 8888, belong to the range
                        ' selection and are removed. Any other shape keeps its place but loses its
                        ' selection, and a group 8888 mark on it goes back to 0.
                        If objZukei.intType = 44 Then
                            '範囲図形を図面から削除
                            mcolZukeis.Remove(CInt(intCnt))
                            objZukei = Nothing
                        ElseIf objZukei.intType = 0 And objZukei.lngGroopNo = 8888 Then
                            '範囲図形の影図形を図面から削除
                            mcolZukeis.Remove(CInt(intCnt))
                            objZukei = Nothing
                        Else
                            If objZukei.blnSelect = True Then '2015/10/18 add
                                objZukei.blnSelect = False
                            End If
                            If objZukei.lngGroopNo = 8888 Then objZukei.lngGroopNo = 0
                        End If

                        objZukei = Nothing
                        intCnt = CType(intCnt + (-1), Short)

                    Loop

                    ' Clearing the flag lets ZukeiMenuSelect act on all buttons again.
                    mcintRangeMode = 0      '範囲選択解除
                End If
            End If
        End If

        '   モードの種類による設定をする
        If intMode = 3 Or intMode = 4 Or intMode = 5 Or intMode = 63 Then
            ' Only modes 3, 4, 5 and 63 let the control draw a rubber band on drag.
            LeadX.AutoRubberBand = True
        Else
            LeadX.AutoRubberBand = False
        End If

        ' modeの種類によってOLECtlプロパティ設定
        Select Case intMode
            ' Cursor codes: 2 for drawing-style modes, 99 for mode 1, 15 for the listed move
            ' modes, and 0 for everything else, modes 0 and 2 included.
            Case 3, 4, 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 17, 18, 19, 20, 21, 22, 23, 24, 25, 26, 27, 28, 29, 63, 65, 69, 70
                LeadX.MousePointer = CType(2, Short)    '十字カーソル
            Case 1
                LeadX.MousePointer = CType(99, Short)   '矢印カーソル
            Case 30, 31, 40, 41, 47, 50, 55
                LeadX.MousePointer = CType(15, Short)    'レベル移動カーソル
            ' An empty case: these modes keep whatever cursor was set before.
            Case 32, 33, 34, 35, 36, 37, 38, 39, 42, 43, 44, 45, 46, 48, 49, 51, 52, 53, 54, 56, 57, 58, 67, 68
            ' Modes 71 to 73 likewise keep the current cursor.
            Case 71, 72, 73
            Case Else
                LeadX.MousePointer = CType(0, Short)    '矢印カーソル
        End Select

        With frmMain.tlbMain
            '   すべてのツールを使用不可にする
            .Items("SelectNext").Enabled = False
            .Items("Delete").Enabled = False
            .Items("RotateL").Enabled = False
            .Items("RotateL45").Enabled = False
            .Items("RotateR45").Enabled = False
            .Items("RotateR").Enabled = False
            '   選択されている図形に応じて使用可能にする
            If intMode = 2 Then

                ' 選択後は以前の図形選択を可能にする
                .Items("SelectNext").Enabled = True

                ' 選択された図形を取得
                For Each objZukei In mcolZukeis
                    ' The checks below use the shape this loop stops on, the first with blnSelect
                    ' set, so mode 2 expects one shape to be selected.
                    If objZukei.blnSelect = True Then Exit For
                Next

                '   選択されている図形に応じて出力、削除ができる
                If objZukei.intType <> 4 Then .Items("Delete").Enabled = True


                '     普通の図形 And 708の場合、右端の生動で設定するのを除く図形の回転は２方向回転ができる
                Select Case objZukei.intType

                    ' 掲示板、棚、記入文字は以外全部
                    Case 5, 6, 7, 8, 9, 10, 11, 12, 13, 14, 15, 16, 27, 28, 42, 29, 30, 31, 32, 54, 48, 36, 37, 33, 21, 22
                        ' All four rotation buttons are enabled for these types; the separate
                        ' cases for 23, 50, 51 and 55 to 63 do the same.
                        .Items("RotateL").Enabled = True
                        .Items("RotateL45").Enabled = True
                        .Items("RotateR45").Enabled = True
                        .Items("RotateR").Enabled = True
                    Case 23
                        .Items("RotateL").Enabled = True
                        .Items("RotateL45").Enabled = True
                        .Items("RotateR45").Enabled = True
                        .Items("RotateR").Enabled = True


                        '2008/07/10 換気口の工程整理により変更
                    Case 51
                        .Items("RotateL").Enabled = True
                        .Items("RotateL45").Enabled = True
                        .Items("RotateR45").Enabled = True
                        .Items("RotateR").Enabled = True

                        '2008/03/14 寸法線回転可能に
                    Case 49 '右端の生動
                        ' Types 49 and 62 allow only the 45-degree buttons, so RotateL and RotateR
                        ' stay off.
                        .Items("RotateL").Enabled = False

                        .Items("RotateL45").Enabled = True
                        .Items("RotateR45").Enabled = True
                        .Items("RotateR").Enabled = False

                    Case 50 '2008/02/25 add
                        .Items("RotateL").Enabled = True
                        .Items("RotateL45").Enabled = True
                        .Items("RotateR45").Enabled = True
                        .Items("RotateR").Enabled = True

                    Case 38, 39, 40, 41
                        .Items("RotateL").Enabled = True
                        .Items("RotateL45").Enabled = True
                        .Items("RotateR45").Enabled = True
                        .Items("RotateR").Enabled = True

                        '項目欄追加
                    Case 55, 56
                        .Items("RotateL").Enabled = True
                        .Items("RotateL45").Enabled = True
                        .Items("RotateR45").Enabled = True
                        .Items("RotateR").Enabled = True

                        '2008/07/10 換気口の工程整理　項目欄担当者追加
                    Case 57
                        .Items("RotateL").Enabled = True
                        .Items("RotateL45").Enabled = True
                        .Items("RotateR45").Enabled = True
                        .Items("RotateR").Enabled = True

                        '2008/02/15 範囲選択と設置面積、メーカー名等の追加
                    Case 58
                        .Items("RotateL").Enabled = True
                        .Items("RotateL45").Enabled = True
                        .Items("RotateR45").Enabled = True
                        .Items("RotateR").Enabled = True

                        '2008/02/15 スリーブ寸法入力用の寸法線
                    Case 59
                        .Items("RotateL").Enabled = True
                        .Items("RotateL45").Enabled = True
                        .Items("RotateR45").Enabled = True
                        .Items("RotateR").Enabled = True

                        '2008/06/25 ダクト登録（天井貫通） 調整
                    Case 60
                        .Items("RotateL").Enabled = True
                        .Items("RotateL45").Enabled = True
                        .Items("RotateR45").Enabled = True
                        .Items("RotateR").Enabled = True

                        '2008/06/06 横ダクト幅用の寸法線および寸法ライン
                    Case 61
                        .Items("RotateL").Enabled = True
                        .Items("RotateL45").Enabled = True
                        .Items("RotateR45").Enabled = True
                        .Items("RotateR").Enabled = True

                    Case 63
                        .Items("RotateL").Enabled = True
                        .Items("RotateL45").Enabled = True
                        .Items("RotateR45").Enabled = True
                        .Items("RotateR").Enabled = True

                        '2008/01/11 排煙口 変更
                        '   選択された図形が、708の場合は８方向回転ができる。
                    Case 62
                        .Items("RotateL").Enabled = False

                        .Items("RotateL45").Enabled = True
                        .Items("RotateR45").Enabled = True
                        .Items("RotateR").Enabled = False

                        '   記入文字の設定
                    Case 17, 26
                        ' Types 17 and 26 get TextEdit only; their rotation buttons stay disabled.
                        .Items("TextEdit").Enabled = True
                End Select

                '   貼り付け、アンドゥーができる
                '2014/08/21
                If (L_W.PhaseNo = 12 Or L_W.PhaseNo = 13) And objZukei.intType <> 4 Then
                    ' Copy is offered only in phases 12 and 13.
                    .Items("Copy").Enabled = True
                End If

            End If

            '最後に選択されてた図形ののコピー情報がある場合は貼り付けのメニューが選択できるようにする
            If mzukeiClipboard IsNot Nothing Then
                ' Paste depends only on the clipboard holding a shape, not on the mode. Once
                ' something has been copied, it is enabled after any mode change.
                .Items("Paste").Enabled = True
            End If


        End With

        ' The mode is stored last so that the clearing step at the top of the next call sees the
        ' mode being left.
        mintCurrentMode = intMode               ' (戻り値)
    End Sub
End Module
