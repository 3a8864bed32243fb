' Draws the Y-pipe symbol as a filled triangle on a GDI device context and works out where its
' left and right connection points lie, both in model units and in screen units. The size comes
' from lngValue5, scaled for this drawing by sngValue9 and Scale_S, and the comma-separated
' strStrings selects the triangle shape and the point layout. Every point is rotated by lngValue6
' degrees about the symbol position (lngValue1, lngValue2). The connection points go into
' RAPointWork (model) and zPointWork (screen) for the ConPointWork entries whose Face is L or R;
' then lngValue5 is restored and DrawKigouBox is called.
Imports System.Math

Partial Friend Class Zukei

    Private Sub DrawSymbolYKan(ByRef hdc As Integer)
        'Y管

        '    '変数定義
        Dim Radius(2) As Double
        Dim Seikaku(2) As Double
        Dim zdpPOINTAPI(3) As POINTAPI
        Dim mPoint() As POINTAPI
        Dim nPoint() As POINTAPI
        Dim dPoint() As POINTAPI
        Dim ePoint() As POINTAPI
        Dim strStr() As String
        Dim intVal1 As Short
        Dim i1 As Short
        Dim i As Short
        Dim intPen As Integer
        Dim intPenOrg As Integer
        Dim l_hBrushOld As Integer
        Dim l_hBrush As Integer
        Dim intVal5 As Integer
        Dim intVal6 As Short

        Dim intCnt As Short, intCnt2 As Short
        '▲▲▲▲▲▲▲▲▲▲　　変数定義　　▲▲▲▲▲▲▲▲▲▲▲▲

        ReDim strStr(-1)
        Dim k As Short
        intVal1 = 0
        intVal6 = 0

        ' k is the field count returned by the split; strStr(1) is read below without a length
        ' check, so strStrings must hold at least two fields.
        k = SplitStringByDelimiter(strStrings, strStr, ",")

        '表示倍率 1:10以上の時
        intVal5 = lngValue5               'EDIT時の倍率保持用

        ' lngValue5 is saved in intVal5 and scaled in place for this drawing only, with a zero
        ' sngValue9 treated as 1. Example: 100 with sngValue9 = 1.5 and Scale_S = 2 becomes 150,
        ' then 300, and is put back to 100 at the end.
        If sngValue9 = 0 Then
            sngValue9 = 1
        End If
        lngValue5 = CInt(lngValue5 * sngValue9)
        If Scale_S > 1 Then                                                             'DRAW,EDITの縮尺率
            lngValue5 = CInt(lngValue5 * Scale_S)
        End If

        ' intVal6 is the field at index 11, read only for type t when more than 11 fields exist;
        ' it later decides the order of the two right-face points.
        If strStr(1) = "t" Then
            If k <= 11 Then
                intVal6 = 0
            Else
                intVal6 = CIntSafty(strStr(11))
            End If
        Else
            intVal6 = 0
        End If

        If strStr(1) = "K" Then
            If ConPointWork(1).Dsize = 100 Then
            End If
        End If

        If intVal1 = 1 Then
            zdpPOINTAPI(0).X = 0 - m2tW(CInt(lngValue5 / 2))
            zdpPOINTAPI(0).Y = m2tW(CInt(lngValue5 / 3)) / 2
            zdpPOINTAPI(1).X = 0 - m2tW(CInt(lngValue5 / 2))
            zdpPOINTAPI(1).Y = (0 - m2tW(CInt(lngValue5 / 3))) / 2
            zdpPOINTAPI(2).X = m2tW(CInt(lngValue5 / 2))
            zdpPOINTAPI(2).Y = 0
        Else
            ' The triangle is in screen-width units, with its apex at (-L/2, 0) and a vertical
            ' base at x = L/2. Type K uses a base half-height of L/6 and other types L/2, so for L
            ' = 60 the base corners are at y = ±10 for K and ±30 otherwise.
            If strStr(1) = "K" Then
                zdpPOINTAPI(0).X = 0 - m2tW(CInt(lngValue5 / 2))
                zdpPOINTAPI(0).Y = 0
                zdpPOINTAPI(1).X = m2tW(CInt(lngValue5 / 2))
                zdpPOINTAPI(1).Y = m2tW(CInt(lngValue5 / 3)) / 2
                zdpPOINTAPI(2).X = m2tW(CInt(lngValue5 / 2))
                zdpPOINTAPI(2).Y = (0 - m2tW(CInt(lngValue5 / 3))) / 2
            Else
                zdpPOINTAPI(0).X = 0 - m2tW(CInt(lngValue5 / 2))
                zdpPOINTAPI(0).Y = 0
                zdpPOINTAPI(1).X = m2tW(CInt(lngValue5 / 2))
                zdpPOINTAPI(1).Y = m2tW(CInt(lngValue5 / 2))
                zdpPOINTAPI(2).X = m2tW(CInt(lngValue5 / 2))
                zdpPOINTAPI(2).Y = 0 - m2tW(CInt(lngValue5 / 2))
            End If
        End If
        ' Each corner becomes a radius and an angle, the angle grows by lngValue6 degrees, and the
        ' point is placed around the screen position of (lngValue1, lngValue2). Y is subtracted
        ' because screen Y grows downward, so (-10, 0) rotated 90 degrees lands 10 units below the
        ' centre.
        For i1 = 0 To 2
            Radius(i1) = Sqrt(zdpPOINTAPI(i1).X ^ 2 + zdpPOINTAPI(i1).Y ^ 2)
            Seikaku(i1) = Atn2(CDblSafty(zdpPOINTAPI(i1).Y), CDblSafty(zdpPOINTAPI(i1).X))
            zdpPOINTAPI(i1).X = CInt(m2tX(lngValue1) + Radius(i1) * Cos(Seikaku(i1) + lngValue6 * 3.141592 / 180))
            zdpPOINTAPI(i1).Y = CInt(m2tY(lngValue2) - Radius(i1) * Sin(Seikaku(i1) + lngValue6 * 3.141592 / 180))
        Next i1

        ' Case "" shares Yellow, so an empty colour name still gets a brush.
        Select Case strColorCodeName
            Case "Cyan", "CyanNew"
                l_hBrush = CreateSolidBrush(RGB(139, 255, 255))
            Case "Yellow", ""
                l_hBrush = CreateSolidBrush(ColorTranslator.ToOle(Color.Yellow))
            Case "SandyBrown"
                l_hBrush = CreateSolidBrush(RGB(255, 139, 205))
            Case "Pink"
                l_hBrush = CreateSolidBrush(ColorTranslator.ToOle(Color.Pink))
            Case "Blue"
                l_hBrush = CreateSolidBrush(RGB(0, 102, 255))
        End Select

        ' The old brush and pen are selected back before the new ones are deleted, because a GDI
        ' object that is still selected into the device context should not be deleted.
        l_hBrushOld = SelectObject(hdc, l_hBrush)
        intPen = CreatePen(PS_SOLID, 1, ColorTranslator.ToOle(Color.Black))
        intPenOrg = SelectObject(hdc, intPen)
        Call Polygon(hdc, zdpPOINTAPI(0), 3)
        Call SelectObject(hdc, l_hBrushOld)
        Call DeleteObject(l_hBrush)
        Call SelectObject(hdc, intPenOrg)
        Call DeleteObject(intPen)

        ' Each connection point is built twice: mPoint/nPoint in model units about (lngValue1,
        ' lngValue2), and dPoint/ePoint converted with m2tW/m2tH and then rotated about the screen
        ' centre.
        ReDim mPoint(10), nPoint(10), dPoint(10), ePoint(10)
        ' The left face has a single point at the triangle apex (-L/2, 0).
        If intFaceCnt_L > 0 Then
            i = 0
            If intVal1 = 1 Then
                mPoint(0).X = CInt((0 - lngValue5) / 2)
                mPoint(0).Y = 0
            Else
                mPoint(0).X = CInt((0 - lngValue5) / 2)
                mPoint(0).Y = 0

            End If
            dPoint(0).X = mPoint(0).X
            dPoint(0).Y = mPoint(0).Y
        End If
        For i = 0 To intFaceCnt_L - 1
            Radius(i) = Sqrt(mPoint(i).X ^ 2 + mPoint(i).Y ^ 2)
            Seikaku(i) = Atn2(CDblSafty(mPoint(i).Y), CDblSafty(mPoint(i).X))
            mPoint(i).X = CInt(lngValue1 + Radius(i) * Cos(Seikaku(i) + lngValue6 * 3.141592 / 180))
            mPoint(i).Y = CInt(lngValue2 - Radius(i) * Sin(Seikaku(i) + lngValue6 * 3.141592 / 180))
        Next i

        For i = 0 To intFaceCnt_L - 1
            dPoint(i).X = m2tW(dPoint(i).X)
            dPoint(i).Y = m2tH(dPoint(i).Y)
            Radius(i) = Sqrt(dPoint(i).X ^ 2 + dPoint(i).Y ^ 2)
            Seikaku(i) = Atn2(CDblSafty(dPoint(i).Y), CDblSafty(dPoint(i).X))
            dPoint(i).X = CInt(m2tX(lngValue1) + Radius(i) * Cos(Seikaku(i) + lngValue6 * 3.141592 / 180))
            dPoint(i).Y = CInt(m2tY(lngValue2) - Radius(i) * Sin(Seikaku(i) + lngValue6 * 3.141592 / 180))
        Next i

        intCnt = 0

        ' intCnt is not advanced in this loop, so each of the 21 ConPointWork entries whose Face
        ' is L receives left point 0.
        For intCnt2 = 0 To 20

            If ConPointWork(intCnt2).Face = "L" Then
                RAPointWork(intCnt2).X = mPoint(intCnt).X
                RAPointWork(intCnt2).Y = mPoint(intCnt).Y
                zPointWork(intCnt2).X = dPoint(intCnt).X
                zPointWork(intCnt2).Y = dPoint(intCnt).Y
            End If
        Next

        ' With three right points they sit along the base at y = L/2, 0 and -L/2. Otherwise type K
        ' has one point at the base centre, and other types have two at y = ±L/3; for L = 300 that
        ' gives (150, 100) and then (150, -100).
        If intFaceCnt_R = 3 Then
            i = 0
            nPoint(0).X = CInt(lngValue5 / 2)
            nPoint(0).Y = CInt(lngValue5 / 2)
            nPoint(1).X = CInt(lngValue5 / 2)
            nPoint(1).Y = 0
            nPoint(2).X = CInt(lngValue5 / 2)
            nPoint(2).Y = CInt((0 - lngValue5) / 2)
            For intCnt = 0 To intFaceCnt_R - 1
                ePoint(intCnt).X = nPoint(intCnt).X
                ePoint(intCnt).Y = nPoint(intCnt).Y
            Next
        Else
            If intFaceCnt_R > 0 Then
                If strStr(1) = "K" Then
                    i = 0
                    nPoint(0).X = CInt(lngValue5 / 2)
                    nPoint(0).Y = 0
                Else

                    i = 0
                    ' For type t with intVal6 = 1, the two points are stored in reverse order,
                    ' which swaps which R connection gets the upper point.
                    If strStr(1) = "t" And intVal6 = 1 Then
                        nPoint(1).X = CInt(lngValue5 / 2)
                        nPoint(1).Y = CInt(lngValue5 / 3)
                        nPoint(0).X = CInt(lngValue5 / 2)
                        nPoint(0).Y = CInt((0 - lngValue5) / 3)
                    Else
                        nPoint(0).X = CInt(lngValue5 / 2)
                        nPoint(0).Y = CInt(lngValue5 / 3)
                        nPoint(1).X = CInt(lngValue5 / 2)
                        nPoint(1).Y = CInt((0 - lngValue5) / 3)
                    End If

                End If
                For intCnt = 0 To intFaceCnt_R - 1
                    ePoint(intCnt).X = nPoint(intCnt).X
                    ePoint(intCnt).Y = nPoint(intCnt).Y
                Next
            End If
        End If

        For i = 0 To intFaceCnt_R - 1
            Radius(i) = Sqrt(nPoint(i).X ^ 2 + nPoint(i).Y ^ 2)
            Seikaku(i) = Atn2(CDblSafty(nPoint(i).Y), CDblSafty(nPoint(i).X))
            nPoint(i).X = CInt(lngValue1 + Radius(i) * Cos(Seikaku(i) + lngValue6 * 3.141592 / 180))
            nPoint(i).Y = CInt(lngValue2 - Radius(i) * Sin(Seikaku(i) + lngValue6 * 3.141592 / 180))
        Next i

        For i = 0 To intFaceCnt_R - 1
            ePoint(i).X = m2tW(ePoint(i).X)
            ePoint(i).Y = m2tH(ePoint(i).Y)
            Radius(i) = Sqrt(ePoint(i).X ^ 2 + ePoint(i).Y ^ 2)
            Seikaku(i) = Atn2(CDblSafty(ePoint(i).Y), CDblSafty(ePoint(i).X))
            ePoint(i).X = CInt(m2tX(lngValue1) + Radius(i) * Cos(Seikaku(i) + lngValue6 * 3.141592 / 180))
            ePoint(i).Y = CInt(m2tY(lngValue2) - Radius(i) * Sin(Seikaku(i) + lngValue6 * 3.141592 / 180))
        Next i

        intCnt = 0

        ' Here intCnt advances on each match, so the n-th ConPointWork entry with Face R, in index
        ' order, receives right point n. The number of such entries must not exceed the number of
        ' points computed.
        For intCnt2 = 0 To 20

            If ConPointWork(intCnt2).Face = "R" Then

                RAPointWork(intCnt2).X = nPoint(intCnt).X
                RAPointWork(intCnt2).Y = nPoint(intCnt).Y
                zPointWork(intCnt2).X = ePoint(intCnt).X
                zPointWork(intCnt2).Y = ePoint(intCnt).Y
                intCnt = intCnt + 1

            End If
        Next

        ' Restoring lngValue5 keeps the scaling from compounding on the next draw.
        lngValue5 = intVal5

        ' DrawKigouBox runs after the restore, so it sees the unscaled size.
        Call DrawKigouBox(hdc)

    End Sub
End Class
