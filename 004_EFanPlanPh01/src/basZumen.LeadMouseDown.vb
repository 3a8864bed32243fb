' Handles a mouse-down on the drawing canvas of the active tab, and what it does depends on the
' shared mode value mintCurrentMode. In the idle mode it picks the topmost shape under the cursor,
' and in the selection mode it starts a resize, a drag or a deselect. In first-click modes it
' records a start point; in the chaining modes each left click appends a segment shape to
' mcolZukeis and each right click ends the chain. It shares module state with the mouse-move and
' mouse-up code: the shape list, the size-handle list, the start and previous drag points, group
' numbers and sequence counters. ChangeMode decides which branch the next click reaches.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module basZumen
#Region "LEADイベント"
    ''' <summary>
    ''' The code treats Button 2 as the right button and Button 1 as the left. X and Y are in canvas
    ''' client coordinates; c2bX and c2bY are used to turn them into bitmap coordinates before they
    ''' are compared with shapes or stored. X and Y are ByRef, so any assignment to them here also
    ''' changes the caller's variables.
    ''' </summary>
    Public Sub LEAD_MouseDown(ByRef Button As Short, ByRef Shift As Short, ByRef X As Integer, ByRef Y As Integer)

        Dim objSizeHandle As SizeHandle = Nothing
        Dim objZukei As Zukei = Nothing
        Dim i, intX, intY As Integer
        Dim intFromX, intFromY, intToX, intToY As Integer
        Dim iITEM As Short
        Dim SelectedIndex As Short
        Dim blnFind As Boolean
        Dim intCtrlName As Short
        Dim AxLead As AxTalsaZa.AxLEAD

        ' Each tab page has its own LEAD control, so the control that receives the click is found
        ' by the selected tab index into frmMain.leadMain.
        SelectedIndex = frmMain.TabControl.SelectedIndex
        AxLead = frmMain.leadMain(SelectedIndex) 'フォーカスのあるLeadオブジェクトをセットする。

        ' Each case is a mode value set earlier through ChangeMode. Any mode not listed here makes
        ' the click do nothing.
        Select Case mintCurrentMode
            Case 0
                '通常状態
                '１．オブジェクトのアップ。アップしたのがオブジェクトならば選択状態にする
                If L_W.PhaseNo < 4 Then Exit Sub    '各矩形を編集する場合フェーズ４以上
                If Button = 2 Then Exit Sub  '右クリックアップ

                ' With no shapes there is nothing to hit-test, so the method returns before any
                ' conversion or search.
                If mcolZukeis.Count = 0 Then Exit Sub   '対象オブジェクトがない場合終了

                ' Hit tests run in bitmap coordinates, so the click is converted once and reused
                ' by all four search passes.
                intX = c2bX(X)
                intY = c2bY(Y)
                blnFind = False
                ' The search runs in four passes in a fixed priority order: type 18, then types 17
                ' and 26, then every other type except 4, and type 4 last. Each pass walks from
                ' the highest index down, so the shape added most recently wins within a pass. For
                ' example, a type 4 point lying over a type 0 line gives the line, because the
                ' third pass runs before the fourth.
                For iITEM = mcolZukeis.Count To 1 Step -1
                    objZukei = mcolZukeis.Item(iITEM)
                    If objZukei.intType = 18 Then
                        If objZukei.HitTest(intX, intY) Then
                            blnFind = True
                            Exit For
                        End If
                    End If
                    ' The variable is cleared after each miss, so after the loop it holds a shape
                    ' only when a hit ended the loop with Exit For.
                    objZukei = Nothing
                Next iITEM

                '環状ものの中の一番上位の矩形
                If Not blnFind Then
                    For iITEM = mcolZukeis.Count To 1 Step -1
                        objZukei = mcolZukeis.Item(iITEM)
                        If objZukei.intType = 17 Or objZukei.intType = 26 Then
                            If objZukei.HitTest(intX, intY) Then
                                blnFind = True
                                Exit For
                            End If
                        End If
                        objZukei = Nothing
                    Next iITEM
                End If

                '点以外
                If Not blnFind Then
                    iITEM = 0
                    For iITEM = mcolZukeis.Count To 1 Step -1
                        objZukei = mcolZukeis.Item(iITEM)
                        ' In VB, Not binds more loosely than =, so each term reads as Not (intType
                        ' = n). The condition therefore excludes exactly types 4, 18, 17 and 26,
                        ' which have their own passes.
                        If Not objZukei.intType = 4 And Not objZukei.intType = 18 And Not objZukei.intType = 17 And Not objZukei.intType = 26 Then
                            If objZukei.HitTest(intX, intY) Then
                                blnFind = True
                                Exit For
                            End If
                        End If
                        objZukei = Nothing
                    Next iITEM
                End If

                '点
                If Not blnFind Then
                    For iITEM = mcolZukeis.Count To 1 Step -1
                        objZukei = mcolZukeis.Item(iITEM)
                        If objZukei.intType = 4 Then
                            If objZukei.HitTest(intX, intY) Then
                                blnFind = True
                                Exit For
                            End If
                        End If
                        objZukei = Nothing
                    Next iITEM
                End If
                ' If none of the four passes hit, the click leaves the mode unchanged.
                If Not blnFind Then Exit Sub
                objZukei.blnSelect = True
                ' The hit shape's group number becomes the current group. Zero or a negative value
                ' means the shape is not grouped, and the group expansion below is skipped.
                If objZukei.lngGroopNo > 0 Then
                    mlngGroopNo = objZukei.lngGroopNo
                Else
                    mlngGroopNo = 0
                End If
                ' The loop bound is evaluated once at the start, and Remove(1) always takes the
                ' first item, so this empties the size-handle list before the hit shape adds its
                ' own handles.
                For iITEM = 1 To mcolSizeHandles.Count
                    mcolSizeHandles.Remove(1)
                Next
                objZukei.GetSizeHandles(mcolSizeHandles)
                objZukei = Nothing

                ' And binds tighter than Or, so this reads as (0 < group < 400) Or (group >= 800).
                ' Groups 400 to 799 keep the single-shape selection. For example, group 120 or
                ' 8888 expands to the whole group, while group 450 does not.
                If mlngGroopNo > 0 And mlngGroopNo < 400 Or mlngGroopNo >= 800 Then
                    ' Every member of the group is marked selected. The bounds come from its type
                    ' 0 members; when there are several, the last one in list order wins. When
                    ' there are none, the bounds stay at the declared value 0.
                    For iITEM = 1 To mcolZukeis.Count
                        objZukei = mcolZukeis.Item(iITEM)
                        If objZukei.lngGroopNo = mlngGroopNo Then
                            objZukei.blnSelect = True
                            If objZukei.intType = 0 Then
                                intFromX = objZukei.lngValue1
                                intFromY = objZukei.lngValue2
                                intToX = objZukei.lngValue5
                                intToY = objZukei.lngValue6
                            End If
                        End If
                        objZukei = Nothing
                    Next iITEM
                    ' These flags record that a range selection exists, and mcintRangeMode = 1
                    ' later makes the selection mode look for the type 44 control when a handle is
                    ' grabbed.
                    DuctLINE_Reset = 1
                    mcintRangeMode = 1  '範囲選択あり
                    mcintRangeSW = 0
                    'コントロール選択スイッチセット
                    objZukei = New Zukei        'コントロール用
                    objZukei.intType = 44
                    objZukei.lngValue1 = intFromX
                    objZukei.lngValue2 = intFromY
                    objZukei.lngValue5 = intToX
                    objZukei.lngValue6 = intToY
                    objZukei.lngValue3 = ColorTranslator.ToOle(Color.Lime)
                    'コントロール選択スイッチが２の時
                    If mlngGroopNo = 8888 Then
                        objZukei.intZumenID = L_W.ZumenID
                        objZukei.lngGroopNo = 8888
                    End If
                    objZukei.blnSelect = True
                    mcolZukeis.Add(objZukei)    'コントロールの追加
                    intFromX = objZukei.lngValue1
                    intFromY = objZukei.lngValue2
                    intToX = objZukei.lngValue5
                    intToY = objZukei.lngValue6
                    'マウスイベント用サイズハンドル（8個）オブジェクトセット
                    For iITEM = 1 To mcolSizeHandles.Count
                        mcolSizeHandles.Remove(1)
                    Next
                    objZukei.GetSizeHandles(mcolSizeHandles)

                    objZukei = Nothing
                End If

                ' Selection mode 2 makes the next mouse-down go to the branch below, and the
                ' repaint shows the selection marks.
                Call ChangeMode(2)      'オブジェクト選択
                AxLead.ForceRepaint()
            Case 2
                'オブジェクト選択中

                'ダウンしたのは空白か、オブジェクトかサイズ変更点か
                'オブジェクトならばドラッグなりコピーなりなにか

                'オブジェクトがなかったら矩形編集モードはいる

                If Button = 2 Then
                    Call ChangeMode(0)  'オブジェクト選択解除
                    AxLead.ForceRepaint()
                    Exit Sub
                End If

                ' These values are refreshed from the control's current source and destination
                ' widths and offsets before the click is converted. For example, SrcWidth 1000,
                ' DstWidth 2000 and DstLeft -300 give Ratio 2 and OffsetX 150. OffsetY is scaled
                ' by the same width ratio.
                L_W.Ratio = AxLead.DstWidth / AxLead.SrcWidth
                L_W.OffsetX = -AxLead.DstLeft * AxLead.SrcWidth / AxLead.DstWidth
                L_W.OffsetY = -AxLead.DstTop * AxLead.SrcWidth / AxLead.DstWidth

                '範囲指定枠クリック判定
                blnFind = False
                ' A handle counts as grabbed when the click lies within 3 units of its position
                ' after m2tX and m2tY. For example, a handle mapped to (100,100) and a click at
                ' (102,102) are sqrt(8), about 2.83, apart, which is a hit. After Exit For,
                ' objSizeHandle still refers to the grabbed handle.
                For Each objSizeHandle In mcolSizeHandles
                    If Math.Sqrt((m2tX(objSizeHandle.lngX) - X) ^ 2 + (m2tY(objSizeHandle.lngY) - Y) ^ 2) <= 3 Then
                        blnFind = True
                        Exit For
                    End If
                Next
                If blnFind Then
                    ' The resize mode is chosen from the type of the grabbed owner. With a range
                    ' selection that owner is the type 44 frame; otherwise it is the first
                    ' selected shape in list order. If nothing matches, intCtrlName stays 0 and
                    ' falls into the first case.
                    For Each objZukei In mcolZukeis
                        If mcintRangeMode = 1 Then
                            If objZukei.intType = 44 Then
                                intCtrlName = objZukei.intType
                                Exit For
                            End If
                        Else
                            If objZukei.blnSelect Then
                                intCtrlName = objZukei.intType
                                Exit For
                            End If
                        End If
                    Next
                    '範囲枠クリック
                    mlngStartX = c2bX(X)
                    mlngStartY = c2bY(Y)
                    mlngBeforeX = -99999    'リサイズ中点初期
                    mlngBeforeY = -99999
                    ' Each type family maps the handle name to its own resize mode. Box-like and
                    ' range types use eight handles for modes 32 to 39, the circle-arc, ellipse
                    ' and curve types use four corner handles for modes 59 to 62, and the
                    ' Bezier-type shapes use Start, End and Control handles. A handle name not
                    ' listed for a type leaves the mode unchanged.
                    Select Case intCtrlName
                        Case 0, 2, 3, 19, 20, 24, 44, 47
                            '点、文字列度１、2度２、Ｂｏｘ、範囲コントロール(３２パターン)
                            Select Case objSizeHandle.strType
                                Case "LeftTop"
                                    Call ChangeMode(32)    '範囲コントロール左上点リサイズ中
                                Case "Top"
                                    Call ChangeMode(33)    '範囲コントロール中上点リサイズ中
                                Case "RightTop"
                                    Call ChangeMode(34)    '範囲コントロール右上点リサイズ中
                                Case "Right"
                                    Call ChangeMode(35)    '範囲コントロール右中点リサイズ中
                                Case "RightBottom"
                                    Call ChangeMode(36)    '範囲コントロール右下点リサイズ中
                                Case "Bottom"
                                    Call ChangeMode(37)    '範囲コントロール中下点リサイズ中
                                Case "LeftBottom"
                                    Call ChangeMode(38)    '範囲コントロール左下点リサイズ中
                                Case "Left"
                                    Call ChangeMode(39)    '範囲コントロール左中点リサイズ中
                            End Select
                        Case 21, 22
                            '円弧１、円弧２(３６パターン)
                            Select Case objSizeHandle.strType
                                Case "LeftTop"
                                    Call ChangeMode(59)    'Ｂｏｘ左上点リサイズ中
                                Case "RightTop"
                                    Call ChangeMode(60)    'Ｂｏｘ右上点リサイズ中
                                Case "RightBottom"
                                    Call ChangeMode(61)    'Ｂｏｘ右下点リサイズ中
                                Case "LeftBottom"
                                    Call ChangeMode(62)    'Ｂｏｘ左下点リサイズ中
                            End Select
                        Case 23
                            '楕円
                            Select Case objSizeHandle.strType
                                Case "LeftTop"
                                    Call ChangeMode(59)    'Ｂｏｘ左上点リサイズ中
                                Case "RightTop"
                                    Call ChangeMode(60)    'Ｂｏｘ右上点リサイズ中
                                Case "RightBottom"
                                    Call ChangeMode(61)    'Ｂｏｘ右下点リサイズ中
                                Case "LeftBottom"
                                    Call ChangeMode(62)    'Ｂｏｘ左下点リサイズ中
                            End Select
                        Case 51
                            '曲線
                            Select Case objSizeHandle.strType
                                Case "LeftTop"
                                    Call ChangeMode(59)    'Ｂｏｘ左上点リサイズ中
                                Case "RightTop"
                                    Call ChangeMode(60)    'Ｂｏｘ右上点リサイズ中
                                Case "RightBottom"
                                    Call ChangeMode(61)    'Ｂｏｘ右下点リサイズ中
                                Case "LeftBottom"
                                    Call ChangeMode(62)    'Ｂｏｘ左下点リサイズ中
                            End Select
                        Case 17
                            Select Case objSizeHandle.strType
                                Case "Start"
                                    Call ChangeMode(42)    '範囲コントロール左上点リサイズ中
                                Case "End"
                                    Call ChangeMode(43)    '範囲コントロール右下点リサイズ中
                                Case "Width"
                                    Call ChangeMode(44)    '範囲コントロール中上点リサイズ中
                                Case "WidthHeight"
                                    Call ChangeMode(45)    '範囲コントロール右上点リサイズ中
                                Case "Height"
                                    Call ChangeMode(46)    '範囲コントロール右中点リサイズ中
                            End Select
                        Case 25
                            Select Case objSizeHandle.strType
                                Case "Start"
                                    Call ChangeMode(48)    'ボックス左上点リサイズ中
                                Case "End"
                                    Call ChangeMode(49)    'ボックス右下点リサイズ中
                            End Select
                        Case 4, 18  '点
                            Select Case objSizeHandle.strType
                                Case "LeftTop"
                                    Call ChangeMode(51)    '点左上点リサイズ中
                                Case "RightTop"
                                    Call ChangeMode(52)    '点右上点リサイズ中
                                Case "RightBottom"
                                    Call ChangeMode(53)    '点右下点リサイズ中
                                Case "LeftBottom"
                                    Call ChangeMode(54)    '点左下点リサイズ中
                            End Select
                        Case 43
                            Select Case objSizeHandle.strType
                                Case "Start"
                                    Call ChangeMode(57)    'オーバルBezier線開始点リサイズ中
                                Case "End"
                                    Call ChangeMode(58)    'オーバルBezier線終了点リサイズ中
                                Case "Control"
                                    Call ChangeMode(56)    'オーバルBezier線制御点リサイズ中
                            End Select
                        Case 53
                            Select Case objSizeHandle.strType
                                Case "Start"
                                    Call ChangeMode(72)    '曲線Bezier線開始点リサイズ中
                                Case "End"
                                    Call ChangeMode(73)    '曲線Bezier線終了点リサイズ中
                                Case "Control"
                                    Call ChangeMode(71)    '曲線Bezier線制御点リサイズ中
                            End Select
                        Case 46
                            Select Case objSizeHandle.strType
                                Case "Start"
                                    Call ChangeMode(67)    '曲線Bezier線開始点リサイズ中
                                Case "End"
                                    Call ChangeMode(68)    '曲線Bezier線終了点リサイズ中
                                Case "Control"
                                    Call ChangeMode(66)    '曲線Bezier線制御点リサイズ中
                            End Select
                        ' These types have no resize mode, so grabbing one of their handles does
                        ' nothing except end the method.
                        Case 1, 45, 48, 49, 50, 52
                            '円、直線、三角形、菱形、十字線(２２パターン)
                    End Select
                    ' A handle grab never falls through to body selection, even when no mode was
                    ' changed.
                    Exit Sub    'リサイズの場合はここで処理終了
                End If

                'オブジェクトのセレクトの処理
                intX = X
                intY = Y
                intX = c2bX(intX)
                intY = c2bY(intY)

                iITEM = 0

                blnFind = False
                For Each objZukei In mcolZukeis
                    If objZukei.blnSelect = True Then
                        '対象オブジェクト選択済み
                        If objZukei.HitTest(intX, intY) Then
                            ' Types 26 and 18 are accepted only when their group is exactly 500,
                            ' in the range 401 to 499, or 0 or less. The empty branch skips groups
                            ' 1 to 400 and those above 500, so the loop keeps looking. For
                            ' example, group 450 is accepted, while groups 300 and 600 are
                            ' skipped.
                            If objZukei.intType = 26 Or objZukei.intType = 18 Then  '中部のＮＯ情報
                                If objZukei.lngGroopNo = 500 Then
                                    blnFind = True
                                    intCtrlName = objZukei.intType
                                    Exit For
                                ElseIf objZukei.lngGroopNo > 400 And objZukei.lngGroopNo < 500 Then
                                    blnFind = True
                                    intCtrlName = objZukei.intType
                                    Exit For
                                ElseIf objZukei.lngGroopNo > 0 Then
                                Else
                                    blnFind = True
                                    intCtrlName = objZukei.intType
                                    Exit For
                                End If
                            Else
                                blnFind = True
                                intCtrlName = objZukei.intType
                                Exit For
                            End If
                        End If
                    End If
                Next

                If blnFind = True Then
                    ' The view values are refreshed again here, before the drag start point is
                    ' recorded for the move handler.
                    L_W.Ratio = AxLead.DstWidth / AxLead.SrcWidth
                    L_W.OffsetX = -AxLead.DstLeft * AxLead.SrcWidth / AxLead.DstWidth
                    L_W.OffsetY = -AxLead.DstTop * AxLead.SrcWidth / AxLead.DstWidth

                    mlngStartX = c2bX(X)
                    mlngStartY = c2bY(Y)
                    ' The same sentinel as for a resize marks that no previous drag position
                    ' exists.
                    mlngBeforeX = -99999
                    mlngBeforeY = -99999

                    ' Group membership takes precedence over type: shapes in groups 1 to 399 and
                    ' the range frame group 8888 always use plain drag mode 30, whatever their
                    ' type.
                    If objZukei.lngGroopNo > 0 And objZukei.lngGroopNo < 400 Then '概要は単独でＭＯＶＥ
                        Call ChangeMode(30)    'ドラッグ
                    ElseIf objZukei.lngGroopNo = 8888 Then     '範囲指定コントロール
                        Call ChangeMode(30)    'ドラッグ
                    Else
                        ' Ungrouped shapes pick a drag mode by type. Mode 30 is a plain drag, 31 a
                        ' dotted-outline drag, 40 the rectangle-style move, and types 17, 25, 4/18
                        ' and 26 each have their own mode. Types not listed leave the mode
                        ' unchanged, and the method still returns.
                        Select Case intCtrlName
                            Case 0, 2, 3, 24, 44     'ポイント、文字列、Ｂｏｘ、範囲コントロール
                                Call ChangeMode(30)    'ドラッグ
                            Case 19, 20, 47     '度１度２（３種）
                                Call ChangeMode(31)    'ドラッグ（細点線）
                            Case 21, 22     '円弧１円弧２（２種）
                                Call ChangeMode(40)   '矩形と同一処理
                            Case 27, 28, 42
                                Call ChangeMode(31)    'ドラッグ
                            Case 23     '楕円
                                Call ChangeMode(40)   '矩形と同一処理
                            Case 51     '曲線
                                Call ChangeMode(40)   '矩形と同一処理
                            Case 55, 56     '矩形１矩形２
                                Call ChangeMode(40)    'ドラッグ（細点線）
                            Case 57     '矩形オーバルBezier線
                                Call ChangeMode(40)    'ドラッグ
                            Case 58     '矩形曲線Bezier線
                                Call ChangeMode(40)    'ドラッグ
                            Case 60     'ランダム線開始点以降リサイズ
                                Call ChangeMode(31)    'ドラッグ
                            Case 59     '直線コントロール（開始点リサイズ）
                                Call ChangeMode(31)    'ドラッグ
                            Case 61
                                'ブロックコピー
                                Call ChangeMode(40)    'ドラッグ
                            Case 63
                                Call ChangeMode(31)    'ドラッグ
                            Case 5, 6, 7, 8, 9, 10, 11, 12, 13, 14 _
                                    , 15, 16, 29, 30, 31, 32, 33, 34 _
                                    , 35, 36, 37, 38, 39, 40, 41, 48 _
                                    , 49, 50, 54, 62
                                Call ChangeMode(40)    'オブジェクト挿入中

                            Case 17     '範囲枠
                                Call ChangeMode(41)     'ドラッグ
                            Case 25     'Ｂｏｘ（四隅）
                                Call ChangeMode(47)     'ドラッグ
                            Case 4, 18  '点（四隅）
                                Call ChangeMode(50)     'ドラッグ
                            Case 26     'ノズル寸法状況欄
                                ' This repeats the group filter applied in the search above.
                                ' Groups 1 to 399 never get here because the group check above
                                ' sends them to mode 30 first.
                                If objZukei.lngGroopNo = 500 Then
                                    Call ChangeMode(55)     'ドラッグ
                                ElseIf objZukei.lngGroopNo > 400 And objZukei.lngGroopNo < 500 Then
                                    Call ChangeMode(55)     'ドラッグ
                                ElseIf objZukei.lngGroopNo > 0 Then

                                Else
                                    Call ChangeMode(55)     'ドラッグ
                                End If
                        End Select
                    End If
                    ' Returning here keeps the selection. Only a click that hits nothing reaches
                    ' the deselect below.
                    Exit Sub    'オブジェクトセレクトの場合だけ終了。セレクトできなかったら落ちに行く
                End If

                ' A click on empty canvas in selection mode clears the selection and repaints.
                Call ChangeMode(0)

                AxLead.ForceRepaint()
            ' These are the first-click states of the two-click tools. The first click only
            ' records the start point and moves to the matching second-click mode.
            Case 6, 8, 10, 11, 14, 16, 18, 20, 22, 24, 26, 28, 64, 69
                '単線                タイプ        ７ ８ ９ 10 11 12 13 14 15 16 17 18
                '単線一文字目が終わり、２文字目待ち
                '範囲枠    ３５
                '中部ＮＯ情報    　　　　　　　　３６
                'コントロール（差圧）								３７
                'ボックス													３８
                'エリア選択									40（メニューでモードを決定している）

                L_W.Ratio = AxLead.DstWidth / AxLead.SrcWidth
                L_W.OffsetX = -AxLead.DstLeft * AxLead.SrcWidth / AxLead.DstWidth
                L_W.OffsetY = -AxLead.DstTop * AxLead.SrcWidth / AxLead.DstWidth
                ' A click outside the bitmap is ignored and the mode does not change. For example,
                ' with BitmapWidth 800, a click that converts to X 850 returns here.
                If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > AxLead.BitmapWidth Or c2bY(Y) > AxLead.BitmapHeight Then Exit Sub

                mlngStartX = c2bX(X)
                mlngStartY = c2bY(Y)
                mlngBeforeX = -99999
                mlngBeforeY = -99999

                ' Each first-click mode moves to its own waiting mode: 6 to 7, 8 to 9, 10 to 13,
                ' 11 to 12, 14 to 15, 16 to 17, 18 to 19, 20 to 21, 22 to 23, 24 to 25, 26 to 27,
                ' 28 to 29, 64 to 65 and 69 to 70. A mode entered here is handled by the matching
                ' branch on the next click.
                Select Case mintCurrentMode
                    Case 6
                        Call ChangeMode(7)     '単線一文字目が終わり、２文字目待ち
                    Case 8
                        Call ChangeMode(9)     '中断線一文字目が終わり、２文字目待ち
                    Case 10
                        Call ChangeMode(13)     'オーバル単線一文字目が終わり、２文字目待ち
                    Case 11
                        Call ChangeMode(12)     'オーバル中断線一文字目が終わり、２文字目待ち
                    Case 14
                        Call ChangeMode(15)     '曲線Bezier線一文字目が終わり、２文字目待ち
                    Case 16
                        Call ChangeMode(17)     'オーバル曲線Bezier線一文字目が終わり、２文字目待ち
                    Case 18
                        Call ChangeMode(19)     'BLOCK COPY一文字目が終わり、２文字目待ち
                    Case 20
                        Call ChangeMode(21)     'コントロール（パラメータ名称）一文字目が終わり、２文字目待ち
                    Case 22
                        Call ChangeMode(23)     'コントロール（流速）一文字目が終わり、２文字目待ち
                    Case 24
                        Call ChangeMode(25)     'コントロール（差圧）一文字目が終わり、２文字目待ち
                    Case 26
                        Call ChangeMode(27)     'ボックス一文字目が終わり、２文字目待ち
                    Case 28
                        Call ChangeMode(29)     '中部ＮＯ情報一文字目が終わり、２文字目待ち
                    Case 64
                        'エリア一文字目が終わり、２文字目待ち
                        Call ChangeMode(65)
                    Case 69
                        Call ChangeMode(70)     '曲線

                    Case 7
                    Case 9
                    Case 12
                    Case 13
                    Case 15
                    Case 17
                    Case 19
                    Case 21
                    Case 23
                    Case 25
                    Case 27
                End Select


            ' In these chaining modes each left click adds one type 43 segment from the stored
            ' start point to the click point and then moves the start point to the segment's end.
            ' A right click ends the chain.
            Case 25, 27, 29
                'オーバル中断線２文字目待ち
                'オーバル単線一文字目が終わり、２文字目待ち
                'オーバル中断線一文字目が終わり、２文字目待ち
                'オーバル曲線Bezier線一文字目が終わり、２文字目待ち
                'ボックス一文字目が終わり、２文字目待ち
                '中部ＮＯ情報一文字目が終わり、２文字目待ち
                '範囲枠一文字目が終わり、２文字目待ち
                'BLOCK COPY一文字目が終わり、２文字目待ち
                'コントロール（パラメータ名称）一文字目が終わり、２文字目待ち
                'コントロール（流速）一文字目が終わり、２文字目待ち
                'コントロール（差圧）一文字目が終わり、２文字目待ち
                If Button = 1 Then
                    ' A second click on the exact start point would give a zero-length segment, so
                    ' it is ignored, and so is a click outside the bitmap. In both cases the mode
                    ' stays the same.
                    If mlngStartX = c2bX(X) And mlngStartY = c2bY(Y) Then Exit Sub
                    If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > AxLead.BitmapWidth Or c2bY(Y) > AxLead.BitmapHeight Then
                        Exit Sub
                    End If
                    ' The undo snapshot is taken before the segment is added, so one undo step
                    ' removes the newly added segment.
                    Call UndoFileSet()  'ＵｎＤｏ用一時保存ファイルセット
                    objZukei = New Zukei        'オーバル線２用
                    objZukei.intType = 43
                    objZukei.lngValue1 = mlngStartX
                    objZukei.lngValue2 = mlngStartY
                    objZukei.lngValue3 = c2bX(X)
                    objZukei.lngValue4 = c2bY(Y)
                    intFromX = objZukei.lngValue3
                    intFromY = objZukei.lngValue4

                    ' The control point starts at the midpoint of the segment. For example, a
                    ' start of (100,200) and an end of (300,260) give a control point of
                    ' (200,230).
                    objZukei.lngValue5 = (objZukei.lngValue1 + objZukei.lngValue3) / 2
                    objZukei.lngValue6 = (objZukei.lngValue2 + objZukei.lngValue4) / 2

                    Dim blnH As Short
                    Dim blnV As Short

                    blnH = 0
                    blnV = 0
                    ' When the line-adjust switch is set, SetLinePos_Hosei may move the endpoints
                    ' and set blnH and blnV. The midpoint and the saved end are then taken again
                    ' from the adjusted points. The switch is cleared on both paths, so an
                    ' adjustment applies to a single segment.
                    If gblnLineSw Then
                        Call SetLinePos_Hosei(objZukei.lngValue1, objZukei.lngValue2, objZukei.lngValue3, objZukei.lngValue4, blnH, blnV)
                        objZukei.lngValue5 = (objZukei.lngValue1 + objZukei.lngValue3) / 2
                        objZukei.lngValue6 = (objZukei.lngValue2 + objZukei.lngValue4) / 2
                        intFromX = objZukei.lngValue3
                        intFromY = objZukei.lngValue4
                        gblnLineSw = False
                    End If


                    gblnLineSw = False
                    ' The line style code is chosen from the chaining mode: 4 for mode 25, 5 for
                    ' mode 27 and 7 for mode 29.
                    Select Case mintCurrentMode
                        Case 25
                            'オーバル単線一文字目が終わり、２文字目待ち
                            objZukei.lngValue7 = 4
                        Case 27
                            'オーバル中断線一文字目が終わり、２文字目待ち
                            objZukei.lngValue7 = 5
                        Case 29
                            'オーバル曲線Bezier線一文字目が終わり、２文字目待ち
                            objZukei.lngValue7 = 7
                        Case 70
                            'BLOCK COPY一文字目が終わり、２文字目待ち
                            objZukei.lngValue7 = 24
                        Case 26
                        Case 28
                    End Select
                    mcolZukeis.Add(objZukei)        'オーバル線２用の追加
                    objZukei = Nothing

                    ' The view values are refreshed before the end point is converted back to
                    ' client coordinates below.
                    L_W.Ratio = AxLead.DstWidth / AxLead.SrcWidth
                    L_W.OffsetX = -AxLead.DstLeft * AxLead.SrcWidth / AxLead.DstWidth
                    L_W.OffsetY = -AxLead.DstTop * AxLead.SrcWidth / AxLead.DstWidth

                    '                        オーバルの水平垂直終点マージンをとる。絵ではない。
                    If blnH = 1 Then
                    Else
                        mlngStartX = intFromX
                    End If
                    ' For Y, blnV = 1 keeps the previous start, blnV = 2 sends the end Y to client
                    ' coordinates and back through c2bY, and any other value takes the end Y
                    ' directly.
                    If blnV = 1 Then
                    ElseIf blnV = 2 Then
                        Dim dblRatioY As Double         'AxleadのY方向の倍率
                        Dim dblRatioX As Double         'AxleadのX方向の倍率
                        ' These ratios are source size over destination size, so dividing a bitmap
                        ' coordinate by them and adding the destination offset gives a client
                        ' coordinate. For example, SrcHeight 1000, DstHeight 2000 and an end Y of
                        ' 300 give Y = 600 + DstTop.
                        dblRatioY = AxLead.SrcHeight / AxLead.DstHeight
                        dblRatioX = AxLead.SrcWidth / AxLead.DstWidth
                        Y = intFromY / dblRatioY + AxLead.DstTop
                        X = intFromX / dblRatioX + AxLead.DstLeft
                        mlngStartY = c2bY(Y)
                    Else
                        mlngStartY = intFromY
                    End If

                    ' The sentinel is reset so the rubber-band line drawn by the move handler
                    ' starts fresh from the new start point.
                    mlngBeforeX = -99999
                    mlngBeforeY = -99999
                Else
                    ' A right click, or any button other than 1, ends the chain and returns to
                    ' idle mode. A click outside the bitmap does the same but skips clearing the
                    ' line-adjust switch.
                    If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > AxLead.BitmapWidth Or c2bY(Y) > AxLead.BitmapHeight Then
                        Call ChangeMode(0)  'オブジェクト選択
                        AxLead.ForceRepaint()
                        Exit Sub
                    End If

                    If gblnLineSw Then
                        gblnLineSw = False
                    End If

                    Call ChangeMode(0)  'オブジェクト選択
                    AxLead.ForceRepaint()
                End If

            ' In this chaining mode each left click adds a type 53 segment with style 24, tagged
            ' in lngValue8 as sequence + area group × 100. A right click closes the outline back
            ' to its first point.
            Case 70
                'BLOCK COPY２文字目待ち
                'オーバル中断線２文字目待ち

                'オーバル中断線一文字目が終わり、２文字目待ち
                If Button = 1 Then
                    ' The same checks as the other chaining modes apply here: a click on the start
                    ' point or outside the bitmap is ignored.
                    If mlngStartX = c2bX(X) And mlngStartY = c2bY(Y) Then Exit Sub
                    If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > AxLead.BitmapWidth Or c2bY(Y) > AxLead.BitmapHeight Then
                        Exit Sub
                    End If
                    Call UndoFileSet()  'ＵｎＤｏ用一時保存ファイルセット
                    objZukei = New Zukei        'オーバル線２用
                    objZukei.intType = 53
                    objZukei.lngValue1 = mlngStartX
                    objZukei.lngValue2 = mlngStartY
                    objZukei.lngValue3 = c2bX(X)
                    objZukei.lngValue4 = c2bY(Y)
                    intFromX = objZukei.lngValue3
                    intFromY = objZukei.lngValue4
                    objZukei.lngValue5 = (objZukei.lngValue1 + objZukei.lngValue3) / 2
                    objZukei.lngValue6 = (objZukei.lngValue2 + objZukei.lngValue4) / 2
                    objZukei.lngValue7 = 24
                    ' The tag joins the sequence number and the area group. For example, sequence
                    ' 3 in area group 2 gives 203, and the counter then advances to 4 for the next
                    ' segment.
                    objZukei.lngValue8 = mlngAreaBoxSeqNumber + mlngAreaGroopNo * 100
                    mlngAreaBoxSeqNumber = mlngAreaBoxSeqNumber + 1
                    mcolZukeis.Add(objZukei)        'オーバル線２用の追加
                    objZukei = Nothing

                    L_W.Ratio = AxLead.DstWidth / AxLead.SrcWidth
                    L_W.OffsetX = -AxLead.DstLeft * AxLead.SrcWidth / AxLead.DstWidth
                    L_W.OffsetY = -AxLead.DstTop * AxLead.SrcWidth / AxLead.DstWidth

                    ' The end of this segment becomes the start of the next one, so the segments
                    ' form a connected chain.
                    mlngStartX = intFromX
                    mlngStartY = intFromY

                    mlngBeforeX = -99999
                    mlngBeforeY = -99999
                Else
                    If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > AxLead.BitmapWidth Or c2bY(Y) > AxLead.BitmapHeight Then
                        Call ChangeMode(0)  'オブジェクト選択
                        AxLead.ForceRepaint()
                        Exit Sub
                    End If
                    'マウスの動きと逆移動の場合に不具合がある
                    'コントロールグループ１のＢｏｘのコントロール３を検索
                    '見つかればその座標を新しいＢｏｘの仮コントロール３に代入
                    '見つかった座標と現在の座標から、コントロール１２仮の線種を決定する
                    Dim objZukeiM As Zukei = Nothing
                    Dim intFromXM, intFromYM As Integer

                    intFromXM = 0
                    intFromYM = 0
                    ' This looks up the start of the segment tagged with sequence 1 of the current
                    ' area group. A start coordinate of 0 on either axis counts as not found, and
                    ' the outline is then left open.
                    For Each objZukeiM In mcolZukeis
                        If objZukeiM.intType = 53 Then
                            If objZukeiM.lngValue8 = 1 + mlngAreaGroopNo * 100 Then
                                intFromXM = objZukeiM.lngValue1
                                intFromYM = objZukeiM.lngValue2
                                Exit For
                            End If
                        End If
                    Next
                    If intFromXM <> 0 And intFromYM <> 0 Then
                        ' The segment tagged one below the current counter is the last one added.
                        ' Its end is moved to the first segment's start, which closes the outline.
                        ' For example, in group 2 with the counter at 5, the segment tagged 204 is
                        ' joined back to the one tagged 201.
                        For Each objZukei In mcolZukeis
                            If objZukei.intType = 53 Then
                                If objZukei.lngValue8 = mlngAreaBoxSeqNumber - 1 + mlngAreaGroopNo * 100 Then
                                    objZukei.lngValue3 = intFromXM
                                    objZukei.lngValue4 = intFromYM
                                    Exit For
                                End If
                            End If
                        Next
                    End If
                    ' Idle mode is restored only after the outline is closed.
                    Call ChangeMode(0)  'オブジェクト選択
                    AxLead.ForceRepaint()
                End If

            ' In this chaining mode each left click adds a type 46 segment with style 4. The
            ' segment is tagged with its own sequence counter and group as sequence + group × 100,
            ' and the next segment starts at its end.
            Case 65 'エリア２文字目中
                If Button = 1 Then
                    ' A click on the start point or outside the bitmap is ignored and the mode is
                    ' kept.
                    If mlngStartX = c2bX(X) And mlngStartY = c2bY(Y) Then Exit Sub
                    If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > AxLead.BitmapWidth Or c2bY(Y) > AxLead.BitmapHeight Then
                        Exit Sub
                    End If
                    Call UndoFileSet()  'ＵｎＤｏ用一時保存ファイルセット
                    objZukei = New Zukei        'オーバル線２用
                    objZukei.intType = 46
                    objZukei.lngValue1 = mlngStartX
                    objZukei.lngValue2 = mlngStartY
                    objZukei.lngValue3 = c2bX(X)
                    objZukei.lngValue4 = c2bY(Y)
                    intFromX = objZukei.lngValue3
                    intFromY = objZukei.lngValue4
                    objZukei.lngValue5 = (objZukei.lngValue1 + objZukei.lngValue3) / 2
                    objZukei.lngValue6 = (objZukei.lngValue2 + objZukei.lngValue4) / 2
                    objZukei.lngValue7 = 4          '点線
                    ' The tag uses mlngBezierSeqNumber3 and mlngGroopNo3 and not the area
                    ' counters, so these segments do not share tags with type 53 segments.
                    objZukei.lngValue8 = mlngBezierSeqNumber3 + mlngGroopNo3 * 100
                    mlngBezierSeqNumber3 = mlngBezierSeqNumber3 + 1

                    mcolZukeis.Add(objZukei)        'オーバル線２用の追加
                    objZukei = Nothing

                    L_W.Ratio = AxLead.DstWidth / AxLead.SrcWidth
                    L_W.OffsetX = -AxLead.DstLeft * AxLead.SrcWidth / AxLead.DstWidth
                    L_W.OffsetY = -AxLead.DstTop * AxLead.SrcWidth / AxLead.DstWidth

                    ' The next segment starts where this one ends.
                    mlngStartX = intFromX
                    mlngStartY = intFromY

                    mlngBeforeX = -99999
                    mlngBeforeY = -99999
                Else
                    ' A right click ends this chain without joining it back to its first point.
                    ' Both paths return to idle mode and repaint.
                    If c2bX(X) < 0 Or c2bY(Y) < 0 Or c2bX(X) > AxLead.BitmapWidth Or c2bY(Y) > AxLead.BitmapHeight Then
                        Call ChangeMode(0)  'オブジェクト選択
                        AxLead.ForceRepaint()
                        Exit Sub
                    End If

                    Call ChangeMode(0)  'オブジェクト選択
                    AxLead.ForceRepaint()
                End If

            ' These modes take no action on mouse-down, so the click changes nothing and the
            ' method ends.
            Case 1, 3, 4, 5, 7, 9, 12, 13, 15, 17, 19, 21, 23, 66, 67, 68
                '直線１文字列、文字列と度１～２、文字列とＢｏｘ、範囲コントロール、差圧、オバールbezier、曲線bezier
                '↑は対象外
                'そういうものを練りこむとエリア選択に時間がかかる
                'ので、２２パターン列挙でチェックするしかない

        End Select
    End Sub
#End Region
End Module
