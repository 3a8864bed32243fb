' Draws the label for a fan equipment symbol on a GDI device context, or hands off to the
' box-drawing routine while the symbol is being moved. The size field lngValue5 is scaled and
' turned into a rectangle rotated by lngValue6 degrees about the center (lngValue1, lngValue2),
' and the rectangle is reduced to a screen bounding box. The rotation angle then picks the label's
' top-left anchor relative to that box, which may be published to gintKigouX/gintKigouY. A filled
' background rectangle and the bold label text are drawn at that anchor. lngValue5 is overwritten
' during the work and restored at the exit label, so callers see it unchanged.
Partial Class Zukei

    '機器記号描画（換気扇）
    Private Sub DrawKigouFan4(ByRef hdc As Int32)
        Dim rtn As Int16
        Dim P(3) As POINTAPI, Kyori(3) As Double, rad(3) As Double
        Dim PL(1) As Int32, PT(1) As Int32, PR(2) As Int32, PB(2) As Int32
        Dim Msize As Single = 5  '文字サイズ
        Dim lw As Int32
        Dim lh As Int32
        Dim Xa As Int32
        Dim MojiHenkanX As Single
        Dim hx As Int32
        Dim hPen As Int32
        Dim hOldPen As Int32
        Dim hBrush As Int32
        Dim hOldBrush As Int32
        Dim hOldFont As Int32


        ' A KigouMove of 1 skips every label calculation below, so gintKigouX/gintKigouY are not
        ' updated while moving.
        If KigouMove = 1 Then
            '機器記号移動の場合
            Call DrawKigouBox_Move(hdc)
        Else
            '機器記号後世の場合
            'ラベルサイズ比率を反映
            If gsngKigouRatio <> 0 Then
                Msize = Msize * gsngKigouRatio
            End If

            ' This exit happens before lngValue5 is saved or scaled, so nothing needs restoring
            ' here.
            If IsKigouLabelDraw(strStrings) = 0 Then
                Exit Sub
            End If

            '中心座標、回転角から４点の座標を求める
            Xa = lngValue5

            ' A zero scale would collapse the rectangle, so it is replaced by 1, and the field
            ' itself keeps that value after the call.
            If sngValue9 = 0 Then
                sngValue9 = 1
            End If

            ' Scale_S only enlarges the symbol: values of 1 or less leave the size as it is.
            lngValue5 = lngValue5 * sngValue9

            If Scale_S > 1 Then
                lngValue5 = lngValue5 * Scale_S
            End If

            ' The corners form a rectangle centered on the origin, twice as wide as it is high.
            ' For example, a size of 10 spans 20 units across and 10 units high.
            P(0).X = -m2tW(lngValue5)
            P(0).Y = m2tH(lngValue5 / 2)
            P(1).X = m2tW(lngValue5)
            P(1).Y = m2tH(lngValue5 / 2)
            P(2).X = m2tW(lngValue5)
            P(2).Y = 0 - m2tH(lngValue5 / 2)
            P(3).X = -m2tW(lngValue5)
            P(3).Y = 0 - m2tH(lngValue5 / 2)
            For rtn = 0 To 3
                '２点間距離・角度を求める
                Kyori(rtn) = Math.Sqrt((P(rtn).X) ^ 2 + (P(rtn).Y) ^ 2)
                rad(rtn) = Atn2(CDblSafty(P(rtn).Y), CDblSafty(P(rtn).X))
                ' Each corner is rotated by its own distance and angle from the origin, then moved
                ' to the screen center. The Y term is subtracted, so the Y axis is mirrored
                ' relative to X.
                P(rtn).X = m2tX(lngValue1) + (Kyori(rtn) * Math.Cos(rad(rtn) + (lngValue6 * 3.141592) / 180))
                P(rtn).Y = m2tY(lngValue2) - (Kyori(rtn) * Math.Sin(rad(rtn) + (lngValue6 * 3.141592) / 180))

                ' After the loop, PL(0)/PL(1) hold the min/max X and PT(0)/PT(1) hold the min/max
                ' Y of the rotated corners.
                If rtn = 0 Then
                    PL(0) = P(rtn).X
                    PT(0) = P(rtn).Y
                    PL(1) = P(rtn).X
                    PT(1) = P(rtn).Y
                Else
                    PL(0) = MinLong(PL(0), P(rtn).X)
                    PT(0) = MinLong(PT(0), P(rtn).Y)
                    PL(1) = MaxLong(PL(1), P(rtn).X)
                    PT(1) = MaxLong(PT(1), P(rtn).Y)
                End If
            Next


            ' Only the listed angles set an anchor. Any other angle leaves PR(1)/PB(1) at the
            ' array's default of 0. For example, at 0 degrees with m2tW(Msize)=m2tH(Msize)=20, the
            ' anchor is 10 right of the box's max X and 25 beyond its min Y.
            Select Case lngValue6
                Case 90
                    PR(1) = PL(0) - m2tW(Msize)
                    PB(1) = PT(1) + m2tH(Msize) * 1 / 4
                Case 180, -180
                    PR(1) = PL(1) + m2tW(Msize) * 1 / 4
                    PB(1) = PT(1) + m2tH(Msize) * 1 / 2
                Case 270, -90
                    PR(1) = PL(1) + m2tW(Msize) * 1 / 2
                    PB(1) = PT(1) + m2tH(Msize) * 1 / 4
                Case 0
                    PR(1) = PL(1) + m2tW(Msize) * 1 / 2
                    PB(1) = PT(0) - m2tH(Msize) * 5 / 4
                Case -45
                    PR(1) = PL(1) + m2tW(Msize) * 3 / 2
                    PB(1) = PT(0) + (PT(1) - PT(0)) / 2 - m2tH(Msize) * 1 / 2
                Case 225, -135
                    PR(1) = PL(1) + m2tW(Msize) * 3 / 2
                    PB(1) = PT(0) + (PT(1) - PT(0)) / 2 - m2tH(Msize) * 1 / 2
                Case 135
                    PR(1) = PL(0) - m2tW(lngValue5 / 2)
                    PB(1) = PT(0) + (PT(1) - PT(0)) / 2 - m2tH(Msize) * 1 / 2
                Case 45
                    PR(1) = PL(0) - m2tW(lngValue5 / 2)
                    PB(1) = PT(0) + (PT(1) - PT(0)) / 2 - m2tH(Msize) * 1 / 2
            End Select

            ' The anchor is published even when the label text is empty and nothing gets drawn.
            If gintKigouMode > 0 Then
                gintKigouX = PR(1)
                gintKigouY = PB(1)
            End If

            If Trim(strKigou) = "" Then
                GoTo DrawKigou_Exit
            End If

            '文字位置のオフッセットの決定

            Dim lngLen As Int16
            Dim pt6(8) As POINTAPI
            Dim rad6(8) As Double
            Dim Kyori6(8) As Double
            Dim OffX As Int16
            Dim OffY As Int16

            lngLen = 0

            OffX = 0
            OffY = 0

            Dim LLen As String
            LLen = strKigou

            ' Types 34 and 35 show the part number instead of the symbol text, both for measuring
            ' and for drawing.
            If intType = 34 Or intType = 35 Then
                LLen = strHinban
            End If

            lngLen = AnsiLenB(LLen)

            Msize = 12  '文字サイズ
            Dim sckls As Int32
            sckls = 240
            ' The text size shrinks as zoom grows. For example, Zoom 2 with scale 1 gives 240/2 =
            ' 120.
            Msize = CDblSafty(sckls) / CDblSafty(ZumenArea.Zoom) * sngValue9

            ' Plans numbered 50 or below use the global text size instead of the zoom-based one.
            If L_W.PlanNo > 50 Then
            Else
                Msize = gsngMojiSize
            End If

            ' MojiHenkanX keeps the size before the label ratio is applied, so the padding follows
            ' the unratioed size while the text and box height follow the ratioed one.
            MojiHenkanX = Msize

            'ラベルサイズ比率を反映
            If gsngKigouRatio <> 0 Then
                Msize = Msize * gsngKigouRatio
            End If

            OffX = m2tW(2)
            OffY = m2tW(2)

            OffX = 40 / CDblSafty(ZumenArea.Zoom) * sngValue9

            OffY = 40 / CDblSafty(ZumenArea.Zoom) * sngValue9

            OffX = m2tW(OffX)
            OffY = m2tH(OffY)

            OffX = m2b(1) * L_W.Ratio
            OffY = m2b(1) * L_W.Ratio

            OffX = m2tW(MojiHenkanX / 2) / 3
            OffY = m2tH(MojiHenkanX / 2) / 3

            pt6(0).X = PR(1) - OffX
            pt6(0).Y = PB(1) - OffY

            ' The width assumes each ANSI byte is Msize/2 wide, matching the font width lw.
            pt6(1).X = PR(1) + m2tW(Msize / 2) * (lngLen) + OffX
            pt6(1).Y = PB(1) - OffY

            pt6(2).X = PR(1) + m2tW(Msize / 2) * (lngLen) + OffX
            pt6(2).Y = PB(1) + m2tH(Msize) + OffY

            pt6(3).X = PR(1) - OffX
            pt6(3).Y = PB(1) + m2tH(Msize) + OffY

            hx = m2tW(MojiHenkanX) / 3
            If OffX < 2 Then
                pt6(0).X = PR(1) - hx
                pt6(1).X = PR(1) + m2tW(Msize / 2) * (lngLen) + hx * 1.2
                pt6(2).X = PR(1) + m2tW(Msize / 2) * (lngLen) + hx * 1.2
                pt6(3).X = PR(1) - hx
            Else
                pt6(1).X = PR(1) + m2tW(Msize / 2) * (lngLen) + OffX * 1.2
                pt6(2).X = PR(1) + m2tW(Msize / 2) * (lngLen) + OffX * 1.2
            End If

            ' These are the X values passed to Polygon. The right edge is padded 1.2 times as much
            ' as the left, so the box extends further past the end of the text.
            Dim arrowX As Int32
            arrowX = m2tW(MojiHenkanX / 3)
            pt6(0).X = PR(1) - arrowX
            pt6(1).X = PR(1) + m2tW(Msize / 2) * (lngLen) + arrowX * 1.2
            pt6(2).X = PR(1) + m2tW(Msize / 2) * (lngLen) + arrowX * 1.2
            pt6(3).X = PR(1) - arrowX

            '文字の長方形部分
            If gIni.intKigouTest = 1 Then
                ' In test mode the background box is drawn visibly, in black and light green.
                ' Otherwise it is white on white and only blanks out the area behind the text.
                hPen = CreatePen(0, 1, ColorTranslator.ToOle(Color.Black))
            Else
                hPen = CreatePen(0, 1, ColorTranslator.ToOle(Color.White))
            End If
            hOldPen = SelectObject(hdc, hPen)

            If gIni.intKigouTest = 1 Then
                hBrush = CreateSolidBrush(ColorTranslator.ToOle(Color.LightGreen))
            Else
                hBrush = CreateSolidBrush(ColorTranslator.ToOle(Color.White))
            End If
            hOldBrush = SelectObject(hdc, hBrush)

            Polygon(hdc, pt6(0), 4)

            ' The previous objects are put back before deleting, because GDI cannot delete an
            ' object that is still selected into a DC.
            SelectObject(hdc, hOldBrush)
            DeleteObject(hBrush)
            SelectObject(hdc, hOldPen)
            DeleteObject(hPen)


            lh = m2tH(Msize)
            lw = m2tW(Msize / 2)
            Dim hFont As Int32

            Dim strFont As String

            strFont = "ＭＳ ゴシック"

            ' Weight 700 makes the font bold. Its cell height and width match the Msize and
            ' Msize/2 used to size the background box.
            hFont = CreateFont(lh, lw, 0, 0, 700, 0, 0, 0, 1, 0, 0, 0, 0, strFont)

            hOldFont = SelectObject(hdc, hFont)

            Dim Mstr As String

            Mstr = strKigou

            If intType = 34 Or intType = 35 Then
                Mstr = strHinban
            End If

            ' The opaque mode draws the text over a white background, and the mode is reset to
            ' transparent straight after TextOut.
            SetBkMode(hdc, 2)

            Call SetBkColor(hdc, RGB(255, 255, 255))

            TextOut(hdc, PR(1), PB(1), Mstr, AnsiLenB(Mstr))
            SetBkMode(hdc, 1)

            SelectObject(hdc, hOldFont)
            DeleteObject(hFont)

DrawKigou_Exit:
            ' Both the normal path and the empty-text jump end here, so the scaled size never
            ' persists between calls.
            lngValue5 = Xa

        End If

    End Sub

End Class
