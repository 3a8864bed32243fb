' Draws a ventilation fan or grille symbol onto a GDI device context at the model point
' (lngValue1, lngValue2), rotated by lngValue6 plus 45 degrees, then calls DrawKigou unless one of
' the early exits is taken. The symbol size comes from lngValue5, which is temporarily scaled by
' sngValue9 and Scale_S and put back before DrawKigou runs. lngValue7 picks the form: 1 or 3 gives
' a single filled disc, and any other value gives a ring with a thick radial line and a triangular
' arrowhead whose direction depends on strType. m2tX and m2tY map positions to the screen, and
' m2tW and m2tH map lengths. Each pen and brush created is selected out and deleted before the
' next one is made.
Option Strict Off
Option Explicit On

Imports System.Math

Partial Friend Class Zukei

    '================================================================================
    '機  能：送風機記号、換気扇グリル記号描画処理(半外)
    '
    '返  値：なし
    '
    '引  数：hdc ：デバイスコンテキストハンドル
    '                strType ：種別（"Out"で外向き記号）
    '================================================================================
    Private Sub DrawSymbolAir(ByRef hdc As Integer, ByRef strType As String)

        Dim LineCnt, Security, FaceCnt As Short
        Dim CSize(2), CRot(2) As Double
        Dim CPos(3) As basZumen.POINTAPI
        Dim lngValue5_BackUp As Integer    'DrawKigou接続口描画に渡される値を変更してしまいますので、そのバックアップ用
        Dim PartWidth, HPen, HOldPen, intR As Integer
        Dim PartWidth1 As Integer
        Dim HBrush, HOldBrush As Integer

        Security = 0
        Security = lngValue7

        If Security = 3 Then
        End If

        'グリルは水平送り出し固定
        If lngKigouPos = 1 Then
            ' When lngKigouPos is 1, DrawSymbolAir3 draws the whole symbol and nothing below runs,
            ' DrawKigou included.
            Call DrawSymbolAir3(hdc, strType)   'グリルを下向きに
            GoTo EndOfDrawSymbolAir
        End If

        'VT-120C,UC-120GUはグリル無記
        If L_W.PlanNo = CInt(eKijun.VT_120C_PLAN) Then
            ' An empty strHinban falls through to normal drawing; a part number containing the
            ' grille-less marker skips all drawing and DrawKigou, unless lngValue7 is 3.
            If strHinban = "" Then
            ElseIf strHinban.IndexOf("グリルなし") >= 0 Then
                If Security = 3 Then
                Else
                    GoTo EndOfDrawSymbolAir
                End If
            End If
        End If

        lngValue5_BackUp = lngValue5 '後で使用するため保存しておく

        ' A zero factor is written back to the shared field as 1, so the multiplication below
        ' cannot shrink the symbol to nothing.
        If sngValue9 = 0.0# Then sngValue9 = 1

        lngValue5 = lngValue5 * sngValue9 '換気扇直径の1/2

        ' Scale_S only ever enlarges the symbol; a value of 1 or less leaves lngValue5 unchanged.
        If Scale_S > 1.0# Then
            lngValue5 = lngValue5 * Scale_S
        End If

        ' Every branch below selects the old pen back before deleting this one, because GDI
        ' objects must not be deleted while still selected.
        HPen = CreatePen(PS_SOLID, 1, RGB(0, 0, 0))
        HOldPen = SelectObject(hdc, HPen)

        If Security = 1 Then
            If StrComp(strType, "Out") = 0 Then
                ' Blue marks the "Out" symbol and pink any other strType, in all three branches;
                ' StrComp here is case-sensitive binary comparison.
                HBrush = CreateSolidBrush(RGB(0, 102, 255))
            Else
                HBrush = CreateSolidBrush(RGB(255, 139, 205))
            End If

            HOldBrush = SelectObject(hdc, HBrush)
            Dim menseki As Integer
            ' The disc radius is a third of menseki, about 0.217 times lngValue5; for lngValue5 =
            ' 300, menseki = 196 and the radius is CInt(65.33) = 65 model units.
            menseki = lngValue5 * 0.652
            Call Ellipse(hdc, m2tX(lngValue1) - m2tW(CInt(menseki / 3)), m2tY(lngValue2) - m2tH(CInt(menseki / 3)), m2tX(lngValue1) + m2tW(CInt(menseki / 3)), m2tY(lngValue2) + m2tH(CInt(menseki / 3)))
            Call SelectObject(hdc, HOldBrush)
            Call DeleteObject(HBrush)
            Call SelectObject(hdc, HOldPen)
            Call DeleteObject(HPen)
        ElseIf Security = 3 Then
            If StrComp(strType, "Out") = 0 Then
                HBrush = CreateSolidBrush(RGB(0, 102, 255))
            Else
                HBrush = CreateSolidBrush(RGB(255, 139, 205))
            End If

            HOldBrush = SelectObject(hdc, HBrush)
            Dim menseki As Integer
            menseki = lngValue5 * 0.652
            Call Ellipse(hdc, m2tX(lngValue1) - m2tW(CInt(menseki / 3)), m2tY(lngValue2) - m2tH(CInt(menseki / 3)), m2tX(lngValue1) + m2tW(CInt(menseki / 3)), m2tY(lngValue2) + m2tH(CInt(menseki / 3)))
            Call SelectObject(hdc, HOldBrush)
            Call DeleteObject(HBrush)
            Call SelectObject(hdc, HOldPen)
            Call DeleteObject(HPen)

        Else
            If StrComp(strType, "Out") = 0 Then
                HBrush = CreateSolidBrush(RGB(0, 102, 255))
            Else
                HBrush = CreateSolidBrush(RGB(255, 139, 205))
            End If

            HOldBrush = SelectObject(hdc, HBrush)
            ' The coloured disc has radius 0.4 × lngValue5, and the white disc drawn next is inset
            ' by 0.2 × lngValue5 on every side, so for lngValue5 = 300 a coloured ring from radius
            ' 60 to 120 remains.
            Call Ellipse(hdc, m2tX(lngValue1) - m2tW(CInt(lngValue5 / 2 * 0.8)), m2tY(lngValue2) - m2tH(CInt(lngValue5 / 2 * 0.8)), m2tX(lngValue1) + m2tW(CInt(lngValue5 / 2 * 0.8)), m2tY(lngValue2) + m2tH(CInt(lngValue5 / 2 * 0.8)))
            Call SelectObject(hdc, HOldBrush)
            Call DeleteObject(HBrush)
            Call SelectObject(hdc, HOldPen)
            Call DeleteObject(HPen)

            HPen = CreatePen(PS_SOLID, 1, RGB(255, 255, 255))
            HOldPen = SelectObject(hdc, HPen)
            HBrush = CreateSolidBrush(RGB(255, 255, 255))
            HOldBrush = SelectObject(hdc, HBrush)
            Call Ellipse(hdc, m2tX(lngValue1) - m2tW(CInt(lngValue5 / 2 * 0.8)) + m2tW(CInt(lngValue5 / 4 * 0.8)), m2tY(lngValue2) - m2tH(CInt(lngValue5 / 2 * 0.8)) + m2tH(CInt(lngValue5 / 4 * 0.8)), m2tX(lngValue1) + m2tW(CInt(lngValue5 / 2 * 0.8)) - m2tW(CInt(lngValue5 / 4 * 0.8)), m2tY(lngValue2) + m2tH(CInt(lngValue5 / 2 * 0.8)) - m2tH(CInt(lngValue5 / 4 * 0.8)))
            Call SelectObject(hdc, HOldBrush)
            Call DeleteObject(HBrush)
            Call SelectObject(hdc, HOldPen)
            Call DeleteObject(HPen)

            '半外 オスC
            ' パーツ幅（pixel数）を算出
            intR = GetDeviceCaps(hdc, LOGPIXELSX) / 96

            ' intR is the display DPI relative to 96, rounded on assignment to Integer; at 96 DPI
            ' the pen is CInt(2.25) = 2 pixels wide, at 192 DPI CInt(4.5) = 4.
            PartWidth = 2.25 * 1 * intR
            HPen = CreatePen(PS_SOLID, PartWidth, RGB(0, 0, 0))
            HOldPen = SelectObject(hdc, HPen)
            ' PartWidth1 is the outer end of the radial line, the ring's outer radius plus the
            ' full size: 1.4 × lngValue5, so 420 for 300.
            PartWidth1 = lngValue5 + lngValue5 / 2 * 0.8


            ' Points are first built as offsets along the unrotated local x-axis, from 0.5 ×
            ' lngValue5, just outside the ring, out to PartWidth1, and are already converted to
            ' screen lengths.
            CPos(0).X = m2tW(lngValue5 / 2)
            CPos(0).Y = 0
            CPos(1).X = m2tW(PartWidth1)
            CPos(1).Y = 0
            ' Each offset is turned into polar form and re-emitted at its angle plus (lngValue6 +
            ' 45)° around the screen centre; Y is subtracted because screen Y grows downward, so
            ' with lngValue6 = 0 the line runs up and to the right.
            For LineCnt = 0 To 1
                CSize(LineCnt) = Sqrt((CPos(LineCnt).X ^ 2) + (CPos(LineCnt).Y ^ 2))
                CRot(LineCnt) = Atn2(CDblSafty(CPos(LineCnt).Y), CDblSafty(CPos(LineCnt).X))

                CPos(LineCnt).X = m2tX(lngValue1) + (CSize(LineCnt) * Cos(CRot(LineCnt) + ((lngValue6 + 45#) * 3.141592 / 180)))
                CPos(LineCnt).Y = m2tY(lngValue2) - (CSize(LineCnt) * Sin(CRot(LineCnt) + ((lngValue6 + 45#) * 3.141592 / 180)))
            Next LineCnt
            ' CPos(3) takes no part in the line and only receives the previous current position.
            Call MoveToEx(hdc, CPos(0).X, CPos(0).Y, CPos(3))
            Call LineTo(hdc, CPos(1).X, CPos(1).Y)

            Call SelectObject(hdc, HOldPen)
            Call DeleteObject(HPen)

            HPen = CreatePen(PS_SOLID, 1, RGB(0, 0, 0))
            HOldPen = SelectObject(hdc, HPen)
            HBrush = CreateSolidBrush(RGB(0, 0, 0))
            HOldBrush = SelectObject(hdc, HBrush)

            ' For "Out" the tip is the line's outer end at 1.4L and the base is at 1.1L, so the
            ' arrow points away from the fan; otherwise the tip is at 0.5L and the base at 0.8L,
            ' so it points inward. The base half-width is 0.2L either way.
            If StrComp(strType, "Out") = 0 Then
                CPos(0).X = m2tW(PartWidth1)
                CPos(0).Y = 0
                CPos(1).X = m2tW(lngValue5 * 0.7 + lngValue5 / 2 * 0.8)
                CPos(1).Y = m2tW(lngValue5 * 0.2)
                CPos(2).X = m2tW(lngValue5 * 0.7 + lngValue5 / 2 * 0.8)
                CPos(2).Y = 0 - m2tW(lngValue5 * 0.2)
            Else
                '半外 オスC

                CPos(0).X = m2tW(lngValue5 / 2)
                CPos(0).Y = 0
                CPos(1).X = m2tW(lngValue5 * 0.8)
                CPos(1).Y = m2tW(lngValue5 * 0.2)
                CPos(2).X = m2tW(lngValue5 * 0.8)
                CPos(2).Y = 0 - m2tW(lngValue5 * 0.2)
            End If
            For LineCnt = 0 To 2
                CSize(LineCnt) = Sqrt((CPos(LineCnt).X ^ 2) + (CPos(LineCnt).Y ^ 2))
                CRot(LineCnt) = Atn2(CDblSafty(CPos(LineCnt).Y), CDblSafty(CPos(LineCnt).X))

                CPos(LineCnt).X = m2tX(lngValue1) + (CSize(LineCnt) * Cos(CRot(LineCnt) + ((lngValue6 + 45#) * 3.141592 / 180)))
                CPos(LineCnt).Y = m2tY(lngValue2) - (CSize(LineCnt) * Sin(CRot(LineCnt) + ((lngValue6 + 45#) * 3.141592 / 180)))
            Next LineCnt
            ' Polygon reads three consecutive points starting at CPos(0) and fills them with the
            ' black brush.
            Call Polygon(hdc, CPos(0), 3)

            Call SelectObject(hdc, HOldBrush)
            Call DeleteObject(HBrush)
            Call SelectObject(hdc, HOldPen)
            Call DeleteObject(HPen)
        End If

        Dim RAPos(10) As basZumen.POINTAPI
        Dim zPos(10) As basZumen.POINTAPI

        ' Only entry 0 is set explicitly, and the other entries of these freshly declared arrays
        ' start at zero, so every face-L point is the local origin before rotation.
        If intFaceCnt_L > 0 Then
            LineCnt = 0
            RAPos(0).X = 0
            RAPos(0).Y = 0
            zPos(0).X = RAPos(0).X
            zPos(0).Y = RAPos(0).Y
        End If

        ' RAPos is rotated in model coordinates about (lngValue1, lngValue2), while the next loop
        ' scales zPos to screen lengths and rotates it about the screen centre; a zero offset
        ' gives CSize 0, so both yield the centre point itself.
        For LineCnt = 0 To intFaceCnt_L - 1
            CSize(LineCnt) = Sqrt((RAPos(LineCnt).X ^ 2) + (RAPos(LineCnt).Y ^ 2))
            CRot(LineCnt) = Atn2(CDblSafty(RAPos(LineCnt).Y), CDblSafty(RAPos(LineCnt).X))

            RAPos(LineCnt).X = lngValue1 + (CSize(LineCnt) * Cos(CRot(LineCnt) + ((lngValue6 + 45#) * 3.141592 / 180)))
            RAPos(LineCnt).Y = lngValue2 - (CSize(LineCnt) * Sin(CRot(LineCnt) + ((lngValue6 + 45#) * 3.141592 / 180)))
        Next LineCnt

        For LineCnt = 0 To intFaceCnt_L - 1
            zPos(LineCnt).X = m2tW(zPos(LineCnt).X)
            zPos(LineCnt).Y = m2tH(zPos(LineCnt).Y)
            CSize(LineCnt) = Sqrt((zPos(LineCnt).X ^ 2) + (zPos(LineCnt).Y ^ 2))
            CRot(LineCnt) = Atn2(CDblSafty(zPos(LineCnt).Y), CDblSafty(zPos(LineCnt).X))

            zPos(LineCnt).X = m2tX(lngValue1) + (CSize(LineCnt) * Cos(CRot(LineCnt) + ((lngValue6 + 45#) * 3.141592 / 180)))
            zPos(LineCnt).Y = m2tY(lngValue2) - (CSize(LineCnt) * Sin(CRot(LineCnt) + ((lngValue6 + 45#) * 3.141592 / 180)))
        Next LineCnt

        ' FaceCnt stays 0, so every one of the 21 ConPointWork slots whose Face is "L" receives
        ' the first rotated point, and the other slots keep their existing values.
        FaceCnt = 0
        For LineCnt = 0 To 20
            If ConPointWork(LineCnt).Face = "L" Then
                RAPointWork(LineCnt).X = RAPos(FaceCnt).X
                RAPointWork(LineCnt).Y = RAPos(FaceCnt).Y
                zPointWork(LineCnt).X = zPos(FaceCnt).X
                zPointWork(LineCnt).Y = zPos(FaceCnt).Y
            End If
        Next LineCnt

        ' Both early exits jump before the scaling, so this is the one path that must undo it;
        ' leaving the scaled value in the shared field would carry into DrawKigou and any later
        ' reader.
        lngValue5 = lngValue5_BackUp

        ' DrawKigou runs only on this normal path, after the face-L work points have been filled.
        Call DrawKigou(hdc)

EndOfDrawSymbolAir:

        Exit Sub

    End Sub

End Class
