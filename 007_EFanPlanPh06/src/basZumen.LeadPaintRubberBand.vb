' Redraws the selected tab's drawing onto the client area of that tab's image control, and handles
' a finished rubber-band drag on it. LEAD_Paint first stores the zoom ratio and offsets in L_W
' from the control's source and destination widths. It then draws the figure collection mcolZukeis
' in a fixed layer order that depends on L_W.PhaseNo. LEAD_RubberBand turns the dragged rectangle
' into bitmap coordinates and, in mode 63, selects the figures it touches and can rescale them
' through frmRatio. Both methods share mcolZukeis and the selection flag blnSelect, so the band's
' selection shows on the repaint it triggers.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Module basZumen
	



    ''' <summary>
    ''' Acts only for phases 4, 5, 6, 9, 12 and 13; any other phase draws nothing. Each branch takes
    ''' the client DC, draws in layers, puts back the DC's original pen and releases the DC, so a
    ''' later layer paints over an earlier one.
    ''' </summary>
    Sub LEAD_Paint()
        Dim lpPoint As POINTAPI
        Dim LineBrush As Integer
        Dim PrevObject As Integer
        Dim XBASE As Integer, YBASE As Integer, W_HEIGHT As Integer, W_WIDTH As Integer
        Dim pointPolygon() As POINTAPI
        Dim intPointCount As Integer
        Dim intTemptID As Short
        Dim Count As Short
        Dim intCount As Short
        Dim PrevlngValue8 As Short
        Dim ForColor As Integer, BackColor As Integer, intRes As Integer                  '16/05/18 
        Dim PrevBrush8 As Integer, New_Brush8 As Integer
        Dim intHatch0Disp As Short
        Dim NewDC As Integer

        Dim intTABNO As Short                                  'タブのNo0～           
        ' The tab index is zero-based while a figure's intZumenID is one-based, so the phase
        ' 4/5/6/9 branch draws a figure only when intZumenID = intTABNO + 1.
        intTABNO = EFanPlanPh06.frmMain.TabControl.SelectedIndex              'タブのNo0～
        With frmMain.leadMain(intTABNO) 'タブのオブジェクをセット

            Select Case L_W.PhaseNo
                Case 4, 5, 6, 9
                    ' Both widths are divisors just below, so a zero width ends the paint. These
                    ' exits and the empty-collection exit come before GetClientDC, so no DC is
                    ' left unreleased.
                    If .SrcWidth = 0 Or .DstWidth = 0 Then Exit Sub
                    If mcolZukeis.Count = 0 Then Exit Sub

                    L_W.Ratio = .DstWidth / .SrcWidth           'ズームの倍率
                    ' The offset is the destination origin scaled back to source units. For
                    ' example, DstLeft -100, SrcWidth 1000 and DstWidth 2000 give Ratio 2 and
                    ' OffsetX = 100 × 1000 / 2000 = 50.
                    L_W.OffsetX = -.DstLeft * .SrcWidth / .DstWidth
                    L_W.OffsetY = -.DstTop * .SrcWidth / .DstWidth

                    ' Every path that takes this DC reaches ReleaseClientDC at the end of its
                    ' branch.
                    NewDC = .GetClientDC()                      '表示中(WindowsClientArea)
                    SetDuctPenSize()

                    ''補助線
                    If BaseLine.SW = 1 And (BaseLine.ZumenID = L_W.ZumenID) Then
                        YBASE = .BitmapHeight                      'ビットマップの幅／高さを取得
                        XBASE = .BitmapWidth
                        Dim hPen As Integer
                        Dim PenColor As Integer
                        ''****** 120124 ベースラインは赤色で表示させる
                        PenColor = System.Drawing.ColorTranslator.ToOle(Color.Red)
                        hPen = CreatePen(0, 1, PenColor)
                        ' The previous object is put back before DeleteObject, because GDI does
                        ' not delete a pen that is still selected into a DC.
                        PrevObject = SelectObject(NewDC, hPen)
                        ' As coded, this draws a vertical line at Base_X over the full bitmap
                        ' height, and the next pair draws a horizontal line at Base_Y over the
                        ' full width.
                        MoveToEx(NewDC, m2tX(BaseLine.Base_X), m2tY(0), lpPoint)   'X線(横)引き出し線
                        LineTo(NewDC, m2tX(BaseLine.Base_X), m2tY(YBASE))             '
                        MoveToEx(NewDC, m2tX(0), m2tY(BaseLine.Base_Y), lpPoint)    'Y線(縦)引き出し線
                        LineTo(NewDC, m2tX(XBASE), m2tY(BaseLine.Base_Y))              '
                        SelectObject(NewDC, PrevObject)
                        DeleteObject(hPen)

                        If (BaseLine.HozyoSW = 1) Then
                            Dim SibaTempX As Integer, SibaTempY As Integer
                            Dim HozyoLineX As String, HozyoLineY As String
                            Dim HozyoLineSngX As Single, HozyoLineLblX As String, HozyoLineSngLblX As Single
                            Dim HozyoP As Integer

                            SibaTempX = 0
                            SibaTempY = 0
                            ' An unset pitch becomes 910 and is written back into BaseLine, so
                            ' later paints see 910 too.
                            If (BaseLine.HozyoPit = 0) Then BaseLine.HozyoPit = 910
                            HozyoLineX = CStr(BaseLine.HozyoPit)
                            HozyoLineSngX = CSngSafty(HozyoLineX)

                            HozyoLineLblX = frmMain.lblScalePlanning.Text
                            ' The scale shown in lblScalePlanning divides the pitch. The label
                            ' text is written back unchanged.
                            HozyoLineSngLblX = CSngSafty(HozyoLineLblX)
                            frmMain.lblScalePlanning.Text = HozyoLineLblX

                            ' The grid step in bitmap units is the pitch divided by the scale and
                            ' rounded by CInt. For example, pitch 910 and scale 50 give 18.2, so
                            ' the step is 18. A zero scale leaves the step at 0.
                            If HozyoLineSngLblX <> 0 Then SibaTempX = CInt(HozyoLineSngX / HozyoLineSngLblX)                 '補助縦線ピッチ
                            Dim PenColor2 As Integer, hPen2 As Integer
                            PenColor2 = System.Drawing.ColorTranslator.ToOle(Color.Gray)
                            hPen2 = CreatePen(PS_DOT, 1, PenColor2)         'フォーカスの無い履歴データのペン
                            PrevObject = SelectObject(NewDC, hPen2)

                            ' A step of 0 would make each For loop below run forever, so a zero
                            ' step draws no grid lines.
                            If SibaTempX <> 0 Then
                            ' Grid lines start one step away from the base line and go out to each
                            ' edge in turn: right up to XBASE, then left down to 0. The horizontal
                            ' lines below reuse the same step and go up to YBASE, then down to 0.
                            For HozyoP = (BaseLine.Base_X + SibaTempX) To (XBASE) Step SibaTempX    '縦の補助線
                                MoveToEx(NewDC, m2tX(HozyoP), m2tY(0), lpPoint)   'X線(横)引き出し線
                                LineTo(NewDC, m2tX(HozyoP), m2tY(YBASE))             '
                            Next

                            For HozyoP = (BaseLine.Base_X - SibaTempX) To 0 Step -SibaTempX
                                MoveToEx(NewDC, m2tX(HozyoP), m2tY(0), lpPoint)   'X線(横)引き出し線
                                LineTo(NewDC, m2tX(HozyoP), m2tY(YBASE))             '
                            Next

                            For HozyoP = (BaseLine.Base_Y + SibaTempX) To (YBASE) Step SibaTempX      '横の補助線
                                MoveToEx(NewDC, m2tX(0), m2tY(HozyoP), lpPoint)    '横(横)引き出し線
                                LineTo(NewDC, m2tX(XBASE), m2tY(HozyoP))              '
                            Next

                            For HozyoP = (BaseLine.Base_Y - SibaTempX) To 0 Step -SibaTempX
                                MoveToEx(NewDC, m2tX(0), m2tY(HozyoP), lpPoint)    '横(横)引き出し線
                                LineTo(NewDC, m2tX(XBASE), m2tY(HozyoP))              '
                            Next

                            End If
                            ' The dotted pen is put back and deleted even when no grid line was
                            ' drawn.
                            SelectObject(NewDC, PrevObject)
                            DeleteObject(hPen2)
                        End If                                 'If (BaseLine.HozyoSW = 1 ){
                    End If                                                          'If BaseLine.SW = 1
                    ' Room areas are drawn before any other figure so the rest paints over them. A
                    ' second pass then fills only the selected ones.
                    If gintRoomAreaDisp = 1 Then
                        For Each Zukei1 As Zukei In mcolZukeisRoomArea
                            If Zukei1.intZumenID = intTABNO + 1 Then Zukei1.Draw(NewDC)
                        Next
                        For Each Zukei1 As Zukei In mcolZukeisRoomArea                  '居室エリアはコレクション内で最上段に描かれたオブジェクトの枠内を塗りつぶす
                            If Zukei1.intZumenID = intTABNO + 1 Then
                                If Zukei1.blnSelect Then Zukei1.DrawSelect(NewDC)                     '塗りつぶし
                            End If
                        Next
                    End If
                    'Zukeiすべてを再描画
                    For Each Zukei1 As Zukei In mcolZukeis
                        ' Type 57 figures and type 28 frames marked "v" are drawn first here and
                        ' drawn again at the end. Type 43 figures get their own pass next. The
                        ' general pass skips all three.
                        If Zukei1.intType = 57 Then
                            If Zukei1.intZumenID = intTABNO + 1 Then Zukei1.Draw(NewDC)           ''** ＳＷ
                        End If
                        If Zukei1.intType = 28 Then                  '図枠の場合
                            If Zukei1.strKigou = "v" Then                          '属性が "v" の場合
                                If Zukei1.intZumenID = intTABNO + 1 Then Zukei1.Draw(NewDC)
                            End If
                        End If
                    Next
                    For Each Zukei1 As Zukei In mcolZukeis
                        If Zukei1.intType = 43 Then
                            If Zukei1.intZumenID = intTABNO + 1 Then Zukei1.Draw(NewDC)           ''** ＳＷ
                        End If
                    Next

                    For Each Zukei1 As Zukei In mcolZukeis
                        If Zukei1.intType <> 43 And _
                            Zukei1.intType <> 57 Then
                            If Zukei1.intZumenID = intTABNO + 1 Then
                                ''おり曲り線縦は書かない　分割①&②は除く　09.11.12
                                If Zukei1.strStrings = ",," Then
                                    Debug.Print(Zukei1.strStrings)
                                Else

                                    ' intTemptID serves here only as a flag that is set to 1 for a
                                    ' type 28 "v" frame, so the general pass skips it.
                                    intTemptID = 0
                                    If Zukei1.intType = 28 Then                  '図枠の場合
                                        If Zukei1.strKigou = "v" Then                          '属性が "v" の場合
                                            intTemptID = 1
                                        End If
                                    End If
                                    If intTemptID = 1 Then
                                    Else
                                        Zukei1.Draw(NewDC)                       '描画メソッド
                                    End If
                                End If
                            End If
                        End If
                    Next

                    '各図形オブジェクトに再描画要求
                    For Each Zukei1 As Zukei In mcolZukeis
                        ' Selection outlines come after every figure body so no later fill covers
                        ' them.
                        If Zukei1.intZumenID = intTABNO + 1 Then
                            If Zukei1.blnSelect Then Zukei1.DrawSelect(NewDC)                     '選択されている場合は輪郭を描く
                        End If
                    Next

                    ' gintPointDrawSw is 1 only during this final pass over type 57 figures and
                    ' "v" frames, and it is reset to 0 before the DC is released.
                    gintPointDrawSw = 1

                    For Each Zukei1 As Zukei In mcolZukeis
                        If Zukei1.intType = 57 Then
                            If Zukei1.intZumenID = intTABNO + 1 Then Zukei1.Draw(NewDC)           ''** ＳＷ
                        End If
                        If Zukei1.intType = 28 Then                  '図枠の場合
                            If Zukei1.strKigou = "v" Then                          '属性が "v" の場合
                                If Zukei1.intZumenID = intTABNO + 1 Then Zukei1.Draw(NewDC)
                            End If
                        End If
                    Next
                    gintPointDrawSw = 0
                    .ReleaseClientDC()                              '開放
                ' This branch has no empty-collection check and ignores intZumenID, so it draws
                ' every figure in the collection. Its black pen stays selected for all layers and
                ' is put back at the end.
                Case 12, 13
                    If .SrcWidth = 0 Or .DstWidth = 0 Then Exit Sub
                    L_W.Ratio = .DstWidth / .SrcWidth           'ズームの倍率
                    L_W.OffsetX = -.DstLeft * .SrcWidth / .DstWidth
                    L_W.OffsetY = -.DstTop * .SrcWidth / .DstWidth
                    NewDC = .GetClientDC()
                    LineBrush = CreatePen(0, 1, RGB(0, 0, 0))
                    PrevObject = SelectObject(NewDC, LineBrush)
                    SetDuctPenSize()

                    'タートルマーク書き込み
                    For Each Zukei1 As Zukei In mcolZukeis
                        ' The order of layers is: type 4 marks, type 24 walls, type 46 fills, type
                        ' 53, dimensions 14 to 16, and type 25 and 43 figures of group 0. Then
                        ' come the duct plan, the general pass, types 17 and 26, type 18, and
                        ' finally the selection outlines.
                        If Zukei1.intType = 4 Then
                            Zukei1.Draw(NewDC)
                        End If
                    Next
                    '壁
                    For Each Zukei1 As Zukei In mcolZukeis
                        If Zukei1.intType = 24 Then
                            Zukei1.Draw(NewDC)
                        End If
                    Next

                    '枠内塗りつぶし   溝入れ   井桁ｼｬｰﾌﾟ
                    ReDim pointPolygon(50)

                    ' Type 46 figures form up to ten hatched polygons. Int(lngValue8 / 100) gives
                    ' the group (1 to 10), and each change of lngValue8 within a group moves on to
                    ' the next vertex.
                    For intCount = 1 To 10

                        Count = 0
                        ' PrevlngValue8 starts as the bare group number, for example 1, which
                        ' cannot equal a value such as 101. That is why the x01 segment is kept
                        ' from advancing Count in the check below.
                        PrevlngValue8 = intCount

                        For Each Zukei1 As Zukei In mcolZukeis
                            If Zukei1.intType = 46 Then      '枠内塗りつぶし
                                ' intTemptID is 0 until the first type 46 figure has been handled.
                                ' The first segment therefore falls through to storing points
                                ' without a group test and still lands at index 0.
                                If intTemptID = Zukei1.intType And Int(Zukei1.lngValue8 / 100) = intCount Then

                                    If Zukei1.lngValue8 = (intCount * 100 + 1) Then
                                    Else
                                        If PrevlngValue8 <> Zukei1.lngValue8 Then Count = Count + 1
                                    End If
                                ElseIf (Int(Zukei1.lngValue8 / 100) > intCount) Then
                                    intTemptID = Zukei1.intType
                                    PrevlngValue8 = Zukei1.lngValue8
                                    Exit For
                                End If

                                ' Each segment writes its start at Count and its end at Count + 1.
                                ' The next segment overwrites that end with its own start, so
                                ' chained segments form a vertex list. For example, 101, 102 and
                                ' 103 give Count 0, 1 and 2.
                                pointPolygon(Count).X = m2tX(Zukei1.lngValue1)
                                pointPolygon(Count).Y = m2tY(Zukei1.lngValue2)
                                pointPolygon(Count + 1).X = m2tX(Zukei1.lngValue3)
                                pointPolygon(Count + 1).Y = m2tY(Zukei1.lngValue4)
                                Zukei1.Draw(NewDC)
                                intTemptID = Zukei1.intType
                                PrevlngValue8 = Zukei1.lngValue8
                            End If
                        Next Zukei1
                        ' A polygon needs Count > 1, which is at least three vertices. With Count
                        ' 2, vertices 0 to 2 are filled. intHatch0Disp is set to 0 just before its
                        ' test, so the fill always runs here. SetBkMode 1 (TRANSPARENT) lets the
                        ' drawing show between the hatch lines, and hatch style 4 (HS_CROSS) is
                        ' drawn in magenta.
                        If Count > 1 Then
                            intHatch0Disp = 0
                            intHatch0Disp = 0
                            If intHatch0Disp = 0 Then
                                SetBkMode(NewDC, 1)                             '背景を透過に設定  '00/04/06
                                New_Brush8 = CreateHatchBrush(4, System.Drawing.ColorTranslator.ToOle(Color.Magenta))
                                PrevBrush8 = SelectObject(NewDC, New_Brush8)
                                ' The outline uses the black pen still selected from the start of
                                ' the branch.
                                Polygon(NewDC, pointPolygon(0), Count + 1)
                                SelectObject(NewDC, PrevBrush8)
                                DeleteObject(New_Brush8)              'GDIオブジェクト消去
                            End If
                        End If
                    Next intCount

                    For Each Zukei1 As Zukei In mcolZukeis
                        If Zukei1.intType = 53 Then
                            Zukei1.Draw(NewDC)
                        End If
                    Next
                    For Each Zukei1 As Zukei In mcolZukeis             '寸法の表示
                        If Zukei1.intType = 14 Or Zukei1.intType = 15 Or Zukei1.intType = 16 Then
                            Zukei1.Draw(NewDC)
                        End If
                    Next

                    'Zukeiすべてを再描画
                    For Each Zukei1 As Zukei In mcolZukeis
                        ' Type 25 and 43 figures in group 0 with lngValue7 other than 1 are drawn
                        ' here. The general pass below skips exactly this set through its empty
                        ' ElseIf, so none of them is drawn twice.
                        If (Zukei1.lngGroopNo = 0) And ((Zukei1.intType = 25) Or (Zukei1.intType = 43)) And (Zukei1.lngValue7 <> 1) Then Zukei1.Draw(NewDC)           ''** ＳＷ
                    Next
                    'ダクト・配管線
                    If L_W.PlanNo > 50 Then
                        ' The duct and piping plan is drawn only for plan numbers above 50.
                        DrawDuctPlan(NewDC)
                    End If

                    '各図形オブジェクトに再描画要求
                    For Each Zukei1 As Zukei In mcolZukeis
                        ' The general pass leaves out the types drawn earlier (4, 24, 46, 53, 14
                        ' to 16) and those drawn later (17, 26, 18). Figures in groups 800, 900
                        ' and 950 appear only on the first tab.
                        If (Zukei1.intType <> 4) And (Zukei1.intType <> 24) And (Zukei1.intType <> 46) And _
                            (Zukei1.intType <> 18) And (Zukei1.intType <> 17) And (Zukei1.intType <> 26) _
                            And (Zukei1.intType <> 53) And (Zukei1.intType <> 14) And (Zukei1.intType <> 15) And _
                            (Zukei1.intType <> 16) Then                 '' ** ダクト
                            If (Zukei1.lngGroopNo = 800) Or (Zukei1.lngGroopNo = 900) Or (Zukei1.lngGroopNo = 950) Then               '' ** ベースライン表示中 2012/08/30 ﾀｰﾄﾙも追加 
                                If ((intTABNO + 1) = 1) Then Zukei1.Draw(NewDC)                 'When NewDC.Tab = 1
                            ElseIf (Zukei1.lngGroopNo = 0) And ((Zukei1.intType = 25) Or (Zukei1.intType = 43)) And (Zukei1.lngValue7 <> 1) Then
                            Else
                                Zukei1.Draw(NewDC)
                            End If
                        End If
                    Next Zukei1
                    '図枠　Z軸上位とする
                    For Each Zukei1 As Zukei In mcolZukeis
                        ' Types 17 and 26 come after the general pass so they lie on top of it,
                        ' and they follow the same first-tab rule for groups 800, 900 and 950.
                        If (Zukei1.intType = 17) Or (Zukei1.intType = 26) Then '' ** ダクト･配管線
                            If (Zukei1.lngGroopNo = 800) Or (Zukei1.lngGroopNo = 900) Or (Zukei1.lngGroopNo = 950) Then               '' ** ベースライン表示中 2012/08/30 ﾀｰﾄﾙも追加 
                                If ((intTABNO + 1) = 1) Then Zukei1.Draw(NewDC)                 'When NewDC.Tab = 1
                            Else
                                Zukei1.Draw(NewDC)
                            End If
                        End If
                    Next Zukei1

                    '壁  描く　オオガタ一覧表紙
                    For Each Zukei1 As Zukei In mcolZukeis
                        If Zukei1.intType = 18 Then
                            Zukei1.Draw(NewDC)
                        End If
                    Next

                    'すべてを再描画
                    For Each Zukei1 As Zukei In mcolZukeis
                        If Zukei1.blnSelect Then Zukei1.DrawSelect(NewDC)                     '選択されている場合は輪郭を描く
                    Next

                    '元に戻す
                    SelectObject(NewDC, PrevObject)
                    DeleteObject(LineBrush)
                    .ReleaseClientDC()                              '開放
                Case Else
            End Select
        End With

    End Sub

    ''' <summary>
    ''' The control's RubberBand properties are read after a drag. In mode 63 the figures touched by
    ''' the band are selected, and when mcintRangeSW is not 0 they can also be rescaled. A band that
    ''' is zero in width or height after conversion does nothing, not even a repaint.
    ''' </summary>
    Sub LEAD_RubberBand()
        Dim ActiveTabNo As Short
        Dim Zukei1 As Zukei
        Dim tempLeft As Integer
        Dim tempTop As Integer
        Dim tempWidth As Integer
        Dim tempHeight As Integer
        Dim intRes As System.Windows.Forms.DialogResult
        Dim intCount As Short
        Dim sngRatio As Single
        Dim intHyouzyun As Short
        Dim lngValue1 As Long
        Dim lngValue2 As Long
        Dim lngValue5 As Long
        Dim lngValue6 As Long
        Dim intCnt As Short
        Dim X2 As Long
        Dim Y2 As Long
        Dim X As Short
        Dim Y As Short                                                       'S-1-7-3

        ActiveTabNo = EFanPlanPh06.frmMain.TabControl.SelectedIndex              'タブのNo0～
        With frmMain.leadMain(ActiveTabNo)
            'ラバーバンド座標をトポロジカルマップ論理座標に変換
            If .RubberBandWidth < 0 Then
                ' A drag to the left gives a negative width. For example, Left 300 and Width -100
                ' become Left 200 and Width 100, so the rectangle is always described from its
                ' top-left corner. The height is handled the same way below.
                tempLeft = CInt(.RubberBandLeft + .RubberBandWidth)
                tempWidth = CInt(.RubberBandWidth * -1)
            Else
                tempLeft = CInt(.RubberBandLeft)
                tempWidth = CInt(.RubberBandWidth)
            End If
            'ラバーバンド座標をトポロジカルマップ論理座標に変換
            If .RubberBandHeight < 0 Then
                tempTop = CInt(.RubberBandTop + .RubberBandHeight)
                tempHeight = CInt(.RubberBandHeight * -1)
            Else
                tempTop = CInt(.RubberBandTop)
                tempHeight = CInt(.RubberBandHeight)
            End If
            'ラバーバンド座標をトポロジカルマップ論理座標に変換
            tempLeft = c2bX(tempLeft)
            tempTop = c2bY(tempTop)
            tempWidth = c2bW(tempWidth)
            tempHeight = c2bH(tempHeight)

            If (tempWidth = 0) Or (tempHeight = 0) Then                       'ラバーバンド図形がX軸、Y軸方向に０の大きさの場合処理を中止　12/01/12
            Else
                ' Modes 3, 4 and 5, and any other mode except 63, do nothing here apart from the
                ' final repaint.
                If mintCurrentMode = 3 Then
                ElseIf mintCurrentMode = 4 Then                                   '計測等の作図処理中はここから排除する 2011/01/11
                ElseIf mintCurrentMode = 5 Then
                ElseIf (mintCurrentMode = 63) Then                            'コミュニケーションへの貼り付け 09.06.01
                    'ラバーバンドが描く範囲内の図形を選択図形(SELかけ)にする
                    'ラバーバンドの作図
                    Zukei1 = New Zukei
                    ' A type 44 rectangle in lime is added as a temporary selected figure that
                    ' shows the band. It stays in mcolZukeis until the cleanup loop removes every
                    ' type 44.
                    Zukei1.intType = 44                   'タイプセット
                    Zukei1.lngValue1 = tempLeft           '左上Ｘ座標
                    Zukei1.lngValue2 = tempTop            '左上Ｙ座標
                    Zukei1.lngValue5 = tempWidth          '幅
                    Zukei1.lngValue6 = tempHeight         '高さ
                    Zukei1.lngValue3 = System.Drawing.ColorTranslator.ToOle(Color.Lime)             '線色
                    Zukei1.blnSelect = True             'すぐ選択する
                    mcolZukeis.Add(Zukei1)              'コレクションに追加
                    lngValue1 = Zukei1.lngValue1
                    lngValue2 = Zukei1.lngValue2
                    lngValue5 = Zukei1.lngValue5
                    lngValue6 = Zukei1.lngValue6               '' 座標値
                    'サイズハンドル削除
                    For intCount = 1 To mcolSizeHandles.Count
                        mcolSizeHandles.Remove(1)
                    Next
                    Zukei1.GetSizeHandles(mcolSizeHandles)
                    Zukei1 = Nothing
                    ' The mode is set to 1 and then tested at once, so the selection scan always
                    ' runs.
                    mcintRangeMode = 1
                    If mcintRangeMode = 1 Then
                        frmMain.Cursor = Cursors.WaitCursor
                        ' The form is disabled and shows a wait cursor during the scan, and it is
                        ' enabled again once the scan ends.
                        frmMain.Enabled = False                                  '入力無効  07.01.19
                        'リバーズチェックで図形の選択
                        'フレームのデータならその楕円、矩形、多角形範囲内にあるそれ以外の図形を選択
                        For intCnt = mcolZukeis.Count To 1 Step -1
                            Zukei1 = mcolZukeis.Item(intCnt)                            '選択されている図形の先頭位置を求める
                            If (Zukei1.intType <> 4) And (Zukei1.intType <> 18) And _
                                (Zukei1.intType <> 43) And (Zukei1.intType <> 44) Then
                                ' HitTest is sampled on a grid every m2b(3) bitmap units inside
                                ' the band, and a hit at any sample selects the figure. For
                                ' example, a band from 0 to 30 with step 10 tests X and Y at 0,
                                ' 10, 20 and 30, which is 16 points.
                                For X = lngValue1 To lngValue1 + lngValue5 Step m2b(3)
                                    For Y = lngValue2 To lngValue2 + lngValue6 Step m2b(3)
                                        X2 = X
                                        Y2 = Y
                                        If Zukei1.HitTest(X2, Y2) Then
                                            Zukei1.blnSelect = True
                                        End If
                                    Next
                                Next
                            End If
                            Zukei1 = Nothing
                        Next
                        frmMain.Enabled = True                                  '入力有効 07.01.19
                        frmMain.Cursor = Cursors.Default
                    End If
                    ' With mcintRangeSW at 0, only the mode changes, and the selection and the
                    ' temporary rectangle are left in place. Otherwise the ratio dialog runs and
                    ' the cleanup follows.
                    If mcintRangeSW = 0 Then
                        Call ChangeMode(2)
                    Else
                        Call ChangeMode(0)
                        .ForceRepaint()
                        intRes = frmRatio.ShowDialog()
                        If intRes = System.Windows.Forms.DialogResult.Cancel Then
                            frmRatio.Dispose()
                        Else
                            ' Both values are read before Dispose. A Cancel disposes the form
                            ' without changing any figure.
                            sngRatio = frmRatio.sngRatio
                            intHyouzyun = frmRatio.intHyouzyun
                            frmRatio.Dispose()

                            'すべてを再描画
                            For intCnt = 1 To mcolZukeis.Count
                                Zukei1 = mcolZukeis.Item(intCnt)
                                If (Zukei1.intType <> 44) And (Zukei1.intType <> 18) Then
                                    If Zukei1.blnSelect Then
                                        ' When intHyouzyun is 1, the ratio is set as the absolute
                                        ' value. Otherwise it multiplies the current one. For
                                        ' example, sngValue9 1.5 and ratio 0.8 give 1.2, or 0.8
                                        ' when intHyouzyun is 1. Type 44 and type 18 figures are
                                        ' never scaled.
                                        If intHyouzyun = 1 Then
                                            Zukei1.sngValue9 = sngRatio
                                        Else
                                            Zukei1.sngValue9 = Zukei1.sngValue9 * sngRatio
                                        End If
                                    End If
                                End If
                                Zukei1 = Nothing
                            Next
                        End If
                        'ラバーバンド消去
                        For intCnt = mcolZukeis.Count To 1 Step -1
                            Zukei1 = mcolZukeis.Item(intCnt)
                            If Zukei1.intType = 44 Then
                                mcolZukeis.Remove(intCnt)
                                Zukei1 = Nothing
                            ElseIf Zukei1.intType = 0 And Zukei1.lngGroopNo = 8888 Then
                                mcolZukeis.Remove(intCnt)
                                Zukei1 = Nothing
                            ElseIf Zukei1.blnSelect Then
                                Zukei1.blnSelect = False
                            End If
                            Zukei1 = Nothing
                        Next
                        mcintRangeMode = 0
                        ' The back colour of both move buttons is reset when the range mode ends.
                        frmMain.cmdMoveZukeiAll_0.BackColor = System.Drawing.ColorTranslator.FromOle(&HE0E0E0)
                        frmMain.cmdMoveZukeiAll_1.BackColor = System.Drawing.ColorTranslator.FromOle(&HE0E0E0)
                        'こちら　LEADコントロール　　（ LEADコントロール） 
                        .ForceRepaint()
                        If intRes <> System.Windows.Forms.DialogResult.Cancel Then
                            ' Only after a confirmed dialog, a Yes stores the ratio with three
                            ' decimals, for example 0.8 as "0.800", as the scale for new symbols.
                            If MsgBox("設定した拡大・縮小率を以降の新規ｼﾝﾎﾞﾙの縮尺率として適用しますか？", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "シンボルの拡大・縮小") = MsgBoxResult.Yes Then
                                frmMain.txtRatio.Text = VB.Format(sngRatio, "0.000")
                            End If
                        End If
                    End If
                End If
                ' This repaint runs for every mode once the band has a non-zero size, so the
                ' removed band and cleared selections disappear from the screen.
                .ForceRepaint()
            End If
        End With
    End Sub

End Module
