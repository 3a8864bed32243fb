' Draws the plan-view symbol for an air-conditioning unit onto a GDI device context, using the
' class fields lngValue1/lngValue2 as the centre, lngValue5 as the size, lngValue6 as the rotation
' and lngValue7 as the variant. The size is scaled temporarily, and either a small filled disc or
' a ring with a direction arrow is drawn, with every pen and brush selected and then restored and
' deleted. It then writes the symbol centre into the work arrays of the connection points on face
' "L", restores the size, and finishes with DrawKigou.
Option Strict Off
Option Explicit On

Imports System.Math

Partial Friend Class Zukei


    '******************************************************************************************
    '* プロシージャ名　：DrawSymbolAir
    '* 機能　　　　　　：無圧外形時の空調機図面を作成する。
    '* 戻り値　　　　　：なし
    '* 備　　　　　　　：                                       (先行:ﾃﾞｰﾀ)
    '* さしあたってする前提条件　　補正での書き方は未検討
    '*                            DrawKigou()呼び出しの必要性の考慮処理なし
    '* 作成日          ：01/09/26
    '* 変更日          ：02/09/17(BUG,009,021,022,060) 現在は表示していない
    '* 変更日          ：02/09/19(BUG,063) 現在は表示していない
    '* 変更日          ：04/05/27(BUG,5497)
    '* 変更日          ：04/06/09(BUG,5433)
    '* 変更日          ：04/06/14(BUG,5492) ﾌﾟﾗﾝ平面図の左側に不要なシンボル表示
    '* 変更日          ：04/06/17(BUG,5512) 現在は表示していない
    '* 変更日          ：04/06/23(BUG,5530)
    '* 変更日          ：04/07/29(BUG,5683) UPD-003
    '*******************************************************************************
    Private Sub DrawSymbolAir(ByRef hdc As Integer, ByRef strType As String)

        Dim penSN As Integer
        Dim penSV As Integer
        Dim brushSN As Integer
        Dim brushSV As Integer
        ' P needs four elements because P(3) only receives MoveToEx's previous position.
        Dim P(3) As POINTAPI
        Dim i As Short
        Dim L(2) As Double
        Dim A(2) As Double
        Dim s As Integer
        Dim T As Integer

        Dim W_ As Integer

        Dim PCNT As Short
        Dim PCNT2 As Short
        Dim LSTNO As Short

        LSTNO = 0

        ' Values 1 and 3 draw the small plain disc; any other value draws the ring-and-arrow
        ' symbol.
        LSTNO = CShort(lngValue7)

        If LSTNO = 3 Then
        End If

        ' This exits before any scaling, so lngValue5 is untouched, and DrawSymbolAir3 takes over
        ' the whole job, including the connection points and DrawKigou.
        If lngKigouPos = 1 Then

            Call DrawSymbolAir3(hdc, strType)

            Exit Sub
        End If

        If L_W.PlanNo = 80 Then
            If strHinban = "" Then
            ElseIf strHinban.IndexOf("グリルなし") >= 0 Then

            End If
        End If

        '給排気チャンバーのシンボル（グリル）を小さく表示するため寸法を加工する
        W_ = lngValue5


        '寸法を加工する
        If sngValue9 = 0 Then sngValue9 = 1

        ' The size is scaled by sngValue9 and then by Scale_S when it is above 1, e.g. 1000 × 0.5
        ' × 2 = 1000. A zero factor is first replaced by 1 so the symbol does not collapse, and
        ' that replacement stays in the field.
        lngValue5 = lngValue5 * sngValue9

        If Scale_S > 1 Then
            lngValue5 = lngValue5 * Scale_S
        End If

        '図面を作成
        penSN = CreatePen(0, 1, ColorTranslator.ToOle(Color.Black))
        ' Each selected pen or brush is selected back out before DeleteObject, and every branch
        ' below ends by releasing this black pen.
        penSV = SelectObject(hdc, penSN)
        If LSTNO = 1 Then

            If strType = "Out" Then
                brushSN = CreateSolidBrush(RGB(0, 102, 255))
            Else
                brushSN = CreateSolidBrush(RGB(255, 139, 205))
            End If
            brushSV = SelectObject(hdc, brushSN)

            ' S and s are one Integer variable. With a size of 1000, S is 652 and the disc radius
            ' is S/3, about 217.
            S = lngValue5 * 0.652
            Ellipse(hdc, m2tX(lngValue1) - m2tW(S / 3), m2tY(lngValue2) - m2tH(S / 3), m2tX(lngValue1) + m2tW(S / 3), m2tY(lngValue2) + m2tH(S / 3))
            Call SelectObject(hdc, brushSV)
            DeleteObject(brushSN)
            Call SelectObject(hdc, penSV)
            DeleteObject(penSN)
        ElseIf LSTNO = 3 Then

            If strType = "Out" Then
                brushSN = CreateSolidBrush(RGB(0, 102, 255))
            Else
                brushSN = CreateSolidBrush(RGB(255, 139, 205))
            End If
            brushSV = SelectObject(hdc, brushSN)

            S = lngValue5 * 0.652
            Ellipse(hdc, m2tX(lngValue1) - m2tW(S / 3), m2tY(lngValue2) - m2tH(S / 3), m2tX(lngValue1) + m2tW(S / 3), m2tY(lngValue2) + m2tH(S / 3))
            Call SelectObject(hdc, brushSV)
            DeleteObject(brushSN)
            Call SelectObject(hdc, penSV)
            DeleteObject(penSN)
        Else

            If strType = "Out" Then
                brushSN = CreateSolidBrush(RGB(0, 102, 255))
            Else
                brushSN = CreateSolidBrush(RGB(255, 139, 205))
            End If
            brushSV = SelectObject(hdc, brushSN)
            ' The coloured disc has radius 0.4 × size, and the white disc drawn over it has radius
            ' 0.4 − 0.2 = 0.2 × size. For a size of 1000 this leaves a ring 200 wide.
            Ellipse(hdc, m2tX(lngValue1) - m2tW(lngValue5 / 2 * 0.8), m2tY(lngValue2) - m2tH(lngValue5 / 2 * 0.8), m2tX(lngValue1) + m2tW(lngValue5 / 2 * 0.8), m2tY(lngValue2) + m2tH(lngValue5 / 2 * 0.8))
            Call SelectObject(hdc, brushSV)
            DeleteObject(brushSN)
            Call SelectObject(hdc, penSV)
            DeleteObject(penSN)
            penSN = CreatePen(0, 1, ColorTranslator.ToOle(Color.White))
            penSV = SelectObject(hdc, penSN)
            brushSN = CreateSolidBrush(ColorTranslator.ToOle(Color.White))
            brushSV = SelectObject(hdc, brushSN)
            Ellipse(hdc, m2tX(lngValue1) - m2tW(lngValue5 / 2 * 0.8) + m2tW(lngValue5 / 4 * 0.8), m2tY(lngValue2) - m2tH(lngValue5 / 2 * 0.8) + m2tH(lngValue5 / 4 * 0.8), m2tX(lngValue1) + m2tW(lngValue5 / 2 * 0.8) - m2tW(lngValue5 / 4 * 0.8), m2tY(lngValue2) + m2tH(lngValue5 / 2 * 0.8) - m2tH(lngValue5 / 4 * 0.8))
            Call SelectObject(hdc, brushSV)
            DeleteObject(brushSN)
            Call SelectObject(hdc, penSV)
            DeleteObject(penSN)

            ' Index 88 is LOGPIXELSX, so T is the DPI ratio to 96. At 96 dpi, s = 2.25 converts to
            ' a line width of 2.
            T = GetDeviceCaps(hdc, 88) / 96
            s = 2.25 * (1 * T)

            penSN = CreatePen(0, s, ColorTranslator.ToOle(Color.Black))
            penSV = SelectObject(hdc, penSN)
            ' S now holds the outer end of the direction line, 1.4 × size, e.g. 1400 for a size of
            ' 1000, while the line starts at 0.5 × size.
            S = lngValue5 + lngValue5 / 2 * 0.8
            P(0).X = m2tW(lngValue5 / 2)
            P(0).Y = 0
            P(1).X = m2tW(S)
            P(1).Y = 0
            ' The points are laid out along +X from the centre, turned into length and angle,
            ' rotated by lngValue6 + 45 degrees and placed about the screen centre. Y is
            ' subtracted because screen Y grows downward, so with lngValue6 = 0 the line points up
            ' and to the right.
            For i = 0 To 1
                L(i) = Sqrt(P(i).X ^ 2 + P(i).Y ^ 2)
                A(i) = Atn2(CDblSafty(P(i).Y), CDblSafty(P(i).X))
                P(i).X = m2tX(lngValue1) + L(i) * cos(A(i) + (lngValue6 + 45) * 3.141592 / 180)
                P(i).Y = m2tY(lngValue2) - L(i) * sin(A(i) + (lngValue6 + 45) * 3.141592 / 180)
            Next i
            MoveToEx(hdc, P(0).X, P(0).Y, P(3))
            LineTo(hdc, P(1).X, P(1).Y)
            Call SelectObject(hdc, penSV)
            DeleteObject(penSN)
            penSN = CreatePen(0, 1, ColorTranslator.ToOle(Color.Black))
            penSV = SelectObject(hdc, penSN)
            brushSN = CreateSolidBrush(ColorTranslator.ToOle(Color.Black))
            brushSV = SelectObject(hdc, brushSN)

            ' For "Out" the arrow tip sits at the outer end (1.4 × size) with its base at 1.1 ×
            ' size. Otherwise the tip is at 0.5 × size with its base at 0.8 × size, so it points
            ' toward the circle; the half-width is 0.2 × size in both cases.
            If strType = "Out" Then
                P(0).X = m2tW(S)
                P(0).Y = 0
                P(1).X = m2tW(lngValue5 * 0.7 + lngValue5 / 2 * 0.8)
                P(1).Y = m2tW(lngValue5 * 0.2)
                P(2).X = m2tW(lngValue5 * 0.7 + lngValue5 / 2 * 0.8)
                P(2).Y = 0 - m2tW(lngValue5 * 0.2)
            Else
                P(0).X = m2tW(lngValue5 / 2)
                P(0).Y = 0
                P(1).X = m2tW(lngValue5 * 0.8)
                P(1).Y = m2tW(lngValue5 * 0.2)
                P(2).X = m2tW(lngValue5 * 0.8)
                P(2).Y = 0 - m2tW(lngValue5 * 0.2)
            End If
            For i = 0 To 2
                L(i) = Sqrt(P(i).X ^ 2 + P(i).Y ^ 2)
                A(i) = Atn2(CDblSafty(P(i).Y), CDblSafty(P(i).X))
                P(i).X = m2tX(lngValue1) + L(i) * cos(A(i) + (lngValue6 + 45) * 3.141592 / 180)
                P(i).Y = m2tY(lngValue2) - L(i) * sin(A(i) + (lngValue6 + 45) * 3.141592 / 180)
            Next i

            ' The three rotated points form a triangle filled by the black brush.
            Polygon(hdc, P(0), 3)
            Call SelectObject(hdc, brushSV)
            DeleteObject(brushSN)
            Call SelectObject(hdc, penSV)
            DeleteObject(penSN)


        End If


        Dim PfacePoint_l() As POINTAPI
        Dim PfacePoint() As POINTAPI
        Dim Pfacecount As Short


        ReDim PfacePoint_l(10)
        ReDim PfacePoint(10)


        '円の座標+(回転した座標)

        If intFaceCnt_L > 0 Then

            ' Only the first face point is set, at the origin, which is the symbol centre before
            ' rotation.
            PCNT = 0

            PfacePoint_l(PCNT).X = 0
            PfacePoint_l(PCNT).Y = 0

            PfacePoint(PCNT).X = PfacePoint_l(PCNT).X
            PfacePoint(PCNT).Y = PfacePoint_l(PCNT).Y

        End If

        '0始まり
        For PCNT = 0 To CShort(intFaceCnt_L - 1)

            ' Model-coordinate rotation about lngValue1/lngValue2; a point at the origin has
            ' length 0 and therefore lands exactly on the centre.
            L(PCNT) = Sqrt(PfacePoint_l(PCNT).X ^ 2 + PfacePoint_l(PCNT).Y ^ 2)
            A(PCNT) = Atn2(CDblSafty(PfacePoint_l(PCNT).Y), CDblSafty(PfacePoint_l(PCNT).X))
            PfacePoint_l(PCNT).X = lngValue1 + L(PCNT) * cos(A(PCNT) + (lngValue6 + 45) * 3.141592 / 180)
            PfacePoint_l(PCNT).Y = lngValue2 - L(PCNT) * sin(A(PCNT) + (lngValue6 + 45) * 3.141592 / 180)

        Next

        For Pfacecount = 0 To CShort(intFaceCnt_L - 1)

            ' The offsets are converted to screen units first and then rotated about the screen
            ' centre, giving the same point as the model version in screen form.
            PfacePoint(Pfacecount).X = m2tW(PfacePoint(Pfacecount).X)
            PfacePoint(Pfacecount).Y = m2tH(PfacePoint(Pfacecount).Y)
            L(Pfacecount) = Sqrt(PfacePoint(Pfacecount).X ^ 2 + PfacePoint(Pfacecount).Y ^ 2)
            A(Pfacecount) = Atn2(CDblSafty(PfacePoint(Pfacecount).Y), CDblSafty(PfacePoint(Pfacecount).X))
            PfacePoint(Pfacecount).X = m2tX(lngValue1) + L(Pfacecount) * cos(A(Pfacecount) + (lngValue6 + 45) * 3.141592 / 180)
            PfacePoint(Pfacecount).Y = m2tY(lngValue2) - L(Pfacecount) * sin(A(Pfacecount) + (lngValue6 + 45) * 3.141592 / 180)


        Next

        '円の座標+(回転した座標)

        PCNT2 = 0

        ' PCNT2 stays 0, so each of the 21 entries whose face is "L" receives point 0, the centre.
        ' When intFaceCnt_L is 0, point 0 is still (0,0) from the ReDim, and that value is copied
        ' instead.
        For PCNT = 0 To 20

            If ConPointWork(PCNT).Face = "L" Then '偶数面であれば

                RAPointWork(PCNT).X = PfacePoint_l(PCNT2).X
                RAPointWork(PCNT).Y = PfacePoint_l(PCNT2).Y

                zPointWork(PCNT).X = PfacePoint(PCNT2).X
                zPointWork(PCNT).Y = PfacePoint(PCNT2).Y

            End If

        Next

        ' Restoring the unscaled size keeps the scaling from building up over repeated calls and
        ' leaves DrawKigou with the original value.
        lngValue5 = W_

        '「火気ｼﾝﾎﾞﾙ」「空調ｼﾝﾎﾞﾙ」の表示
        Call DrawKigou(hdc)

    End Sub


End Class
