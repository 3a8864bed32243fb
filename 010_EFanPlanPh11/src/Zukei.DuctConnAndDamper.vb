' Computes where a duct connector symbol and a damper symbol sit on a drawing and places their
' connection points, drawing a circle with a diagonal stroke for the damper. Both routines read
' shared fields for the centre (lngValue1, lngValue2), size (lngValue5), rotation in degrees
' (lngValue6) and scale factors (sngValue9, Scale_S). Each routine writes the resulting points
' into the shared arrays RAPointWork in model units and zPointWork in converted units, picking
' slots by the Face letter in ConPointWork. lngValue5 is scaled for the duration of a call and
' restored at the end, so callers see it unchanged.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class Zukei


    ''' <summary>
    ''' Places the duct connector's left and right connection points by rotating offsets about the
    ''' symbol centre; the pen and brush it creates are released again before anything is drawn.
    ''' </summary>
    Private Sub DrawSymbolDuctConn(ByRef hdc As Integer)
        'UPGRADE_WARNING: 配列 BoxPoint の下限は、Visual Basic .NET では常にゼロです。
        Dim BoxPoint(3) As POINTAPI
        Dim P1() As POINTAPI, Pt1() As POINTAPI
        Dim P2() As POINTAPI, Pt2() As POINTAPI
        Dim L(2) As Double, Rt(2) As Double
        Dim intRtn As Short, idx As Short, cnt As Short
        Dim objBridge As Integer, objOldBridge As Integer
        Dim hpen As Integer, hOldPen As Integer
        Dim buf As String
        Dim i As Short
        Dim vBuf(-1) As String
        Dim lngOldMax As Integer
        Dim sL As Integer, sm As Integer


        'ダクトコネクタ図形描画
        intRtn = SplitStringByDelimiter(strStrings, vBuf, ",")

        ' lngValue5 is saved here because the scaling below changes the shared field; for example
        ' 100 with sngValue9 0 and Scale_S 3 becomes 300 during the call and is 100 again after
        ' it.
        lngOldMax = lngValue5
        ' A zero factor is treated as 1 so the size does not collapse to 0, and sngValue9 itself
        ' stays 1 afterwards.
        If sngValue9 = 0 Then sngValue9 = 1
        lngValue5 = lngValue5 * sngValue9

        ' Scale_S values of 1 or less leave the size untouched.
        If Scale_S > 1 Then
            lngValue5 = lngValue5 * Scale_S
        End If
        '
        hpen = CreatePen(PS_SOLID, 1, &H0)
        hOldPen = SelectObject(hdc, hpen)
        objBridge = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.LightBlue))
        objOldBridge = SelectObject(hdc, objBridge)
        SelectObject(hdc, objOldBridge)
        DeleteObject(objBridge)
        ' The old pen and brush go back into the device context before each new object is deleted,
        ' because a GDI object still selected into a DC should not be deleted.
        SelectObject(hdc, hOldPen)
        DeleteObject(hpen)
        '割り付けデータ(Ｌ)
        ReDim P1(10)
        ' Together with P1, these four arrays hold 11 points each, all starting at (0,0).
        ReDim Pt1(10)
        ReDim P2(10)
        ReDim Pt2(10)
        ' The origin seed is written only when the left face has points; with a count of 0 the
        ' loops below do nothing.
        If intFaceCnt_L > 0 Then
            idx = 0
            P1(0).X = 0
            P1(0).Y = 0
            Pt1(0).X = P1(0).X
            Pt1(0).Y = P1(0).Y
        End If
        For idx = 0 To intFaceCnt_L - 1
            L(idx) = System.Math.Sqrt(P1(idx).X ^ 2 + P1(idx).Y ^ 2)
            Rt(idx) = Atn2(CDblSafty(P1(idx).Y), CDblSafty(P1(idx).X))
            ' Each offset is turned into a distance and angle, rotated by lngValue6 degrees and
            ' moved to the centre, with Y subtracted so positive angles turn upward on screen; an
            ' offset (10,0) at 90 degrees lands at (lngValue1, lngValue2 - 10), while the (0,0)
            ' seed always lands on the centre.
            P1(idx).X = lngValue1 + L(idx) * System.Math.Cos(Rt(idx) + (lngValue6 * 3.141592 / 180))
            P1(idx).Y = lngValue2 - L(idx) * System.Math.Sin(Rt(idx) + (lngValue6 * 3.141592 / 180))
        Next
        '
        For idx = 0 To intFaceCnt_L - 1
            ' The same rotation is done in converted units: the offset is scaled with m2tW and
            ' m2tH first, then placed around m2tX and m2tY of the centre.
            Pt1(idx).X = m2tW(Pt1(idx).X)
            Pt1(idx).Y = m2tH(Pt1(idx).Y)
            L(idx) = System.Math.Sqrt(Pt1(idx).X ^ 2 + Pt1(idx).Y ^ 2)
            Rt(idx) = Atn2(CDblSafty(Pt1(idx).Y), CDblSafty(Pt1(idx).X))
            Pt1(idx).X = m2tX(lngValue1) + L(idx) * System.Math.Cos(Rt(idx) + (lngValue6 * 3.141592 / 180))
            Pt1(idx).Y = m2tY(lngValue2) - L(idx) * System.Math.Sin(Rt(idx) + (lngValue6 * 3.141592 / 180))
        Next
        '
        cnt = 0
        ' All 21 slots are scanned, and cnt stays 0, so each entry whose Face is "L" receives
        ' element 0 of P1 and Pt1.
        For idx = 0 To 20
            If ConPointWork(idx).Face = "L" Then
                RAPointWork(idx).X = P1(cnt).X
                RAPointWork(idx).Y = P1(cnt).Y
                zPointWork(idx).X = Pt1(cnt).X
                zPointWork(idx).Y = Pt1(cnt).Y
            End If
        Next
        '
        '割り付けデータ(Ｒ)
        If intFaceCnt_R > 0 Then
            idx = 0
            P2(0).X = 0
            P2(0).Y = 0
            Pt2(0).X = P2(0).X
            Pt2(0).Y = P2(0).Y
        End If
        ' The right face repeats the left-face steps with P2 and Pt2.
        For idx = 0 To intFaceCnt_R - 1
            L(idx) = System.Math.Sqrt(P2(idx).X ^ 2 + P2(idx).Y ^ 2)
            Rt(idx) = Atn2(CDblSafty(P2(idx).Y), CDblSafty(P2(idx).X))
            P2(idx).X = lngValue1 + L(idx) * System.Math.Cos(Rt(idx) + (lngValue6 * 3.141592 / 180))
            P2(idx).Y = lngValue2 - L(idx) * System.Math.Sin(Rt(idx) + (lngValue6 * 3.141592 / 180))
        Next
        '
        For idx = 0 To intFaceCnt_R - 1
            Pt2(idx).X = m2tW(Pt2(idx).X)
            Pt2(idx).Y = m2tH(Pt2(idx).Y)
            L(idx) = System.Math.Sqrt(Pt2(idx).X ^ 2 + Pt2(idx).Y ^ 2)
            Rt(idx) = Atn2(CDblSafty(Pt2(idx).Y), CDblSafty(Pt2(idx).X))
            Pt2(idx).X = m2tX(lngValue1) + L(idx) * System.Math.Cos(Rt(idx) + (lngValue6 * 3.141592 / 180))
            Pt2(idx).Y = m2tY(lngValue2) - L(idx) * System.Math.Sin(Rt(idx) + (lngValue6 * 3.141592 / 180))
        Next
        '
        cnt = 0
        ' Entries whose Face is "R" receive element 0 of P2 and Pt2.
        For idx = 0 To 20
            If ConPointWork(idx).Face = "R" Then
                RAPointWork(idx).X = P2(cnt).X
                RAPointWork(idx).Y = P2(cnt).Y
                zPointWork(idx).X = Pt2(cnt).X
                zPointWork(idx).Y = Pt2(cnt).Y
            End If
        Next
        '
        lngValue5 = lngOldMax
    End Sub

    ''' <summary>
    ''' Draws the damper as a filled circle crossed by a thick diagonal line, then places its
    ''' connection points the same way as the duct connector.
    ''' </summary>
    Private Sub DrawSymbolDamper(ByRef hdc As Integer)
        'UPGRADE_WARNING: 配列 BoxPoint の下限は、Visual Basic .NET では常にゼロです。
        Dim BoxPoint(3) As POINTAPI
        Dim P1() As POINTAPI, Pt1() As POINTAPI
        Dim P2() As POINTAPI, Pt2() As POINTAPI
        Dim L(2) As Double, Rt(2) As Double
        Dim dia As Integer
        Dim intRtn As Short, idx As Short, cnt As Short
        Dim objBridge As Integer, objOldBridge As Integer
        Dim hpen As Integer, hOldPen As Integer
        Dim Kaku As Integer
        Dim DispMode As Short = 1
        Dim buf As String
        Dim i As Short
        Dim vBuf(-1) As String
        Dim lngOldMax As Integer
        Dim sL As Integer, sm As Integer


        'ダンパー図形描画
        intRtn = SplitStringByDelimiter(strStrings, vBuf, ",")
        ' DispMode comes from the 11th comma-separated field, so it stays 1 when fewer fields are
        ' present.
        If intRtn >= 11 Then
            DispMode = vBuf(10)
        End If

        lngOldMax = lngValue5
        If sngValue9 = 0 Then sngValue9 = 1
        lngValue5 = lngValue5 * sngValue9

        If Scale_S > 1 Then
            lngValue5 = lngValue5 * Scale_S
        End If
        '
        hpen = CreatePen(PS_SOLID, 1, &H0)
        hOldPen = SelectObject(hdc, hpen)
        ' In Win32 COLORREF order &HFFFFFF is white and &HFF is pure red, so any mode other than 1
        ' fills the circle red.
        If DispMode = 1 Then
            objBridge = CreateSolidBrush(&HFFFFFF)
        Else
            objBridge = CreateSolidBrush(&HFF)
        End If
        objOldBridge = SelectObject(hdc, objBridge)
        ' The bounding box is the centre plus or minus half the scaled size, giving a circle of
        ' diameter lngValue5; at size 200, the box spans 100 model units each side of the centre.
        Call Ellipse(hdc, _
            m2tX(lngValue1) - m2tW(lngValue5 / 2), _
            m2tY(lngValue2) - m2tH(lngValue5 / 2), _
            m2tX(lngValue1) + m2tW(lngValue5 / 2), _
            m2tY(lngValue2) + m2tH(lngValue5 / 2))
        SelectObject(hdc, objOldBridge)
        DeleteObject(objBridge)
        SelectObject(hdc, hOldPen)
        DeleteObject(hpen)
        dia = 0
        ' Index 88 is LOGPIXELSX, so dia is the display's horizontal DPI over 96; at 96 DPI dia is
        ' 1 and the pen width 2.25 rounds to 2.
        dia = GetDeviceCaps(hdc, 88) / 96
        sL = 2.25 * (1 * dia)
        hpen = CreatePen(PS_SOLID, sL, &H0)
        hOldPen = SelectObject(hdc, hpen)

        ' The endpoints lie 1.3 times the radius either side of the centre, so the stroke
        ' overshoots the circle; at size 200, that is 130 model units each way.
        BoxPoint(0).X = m2tW(lngValue5 / 2 * 1.3)
        BoxPoint(0).Y = 0
        BoxPoint(1).X = 0 - m2tW(lngValue5 / 2 * 1.3)
        BoxPoint(1).Y = 0
        '
        Kaku = 45
        For i = 0 To 1
            L(i) = System.Math.Sqrt(BoxPoint(i).X ^ 2 + BoxPoint(i).Y ^ 2)
            Rt(i) = Atn2(CDblSafty(BoxPoint(i).Y), CDblSafty(BoxPoint(i).X))
            ' The same rotate-and-translate as the connection points, using the combined angle
            ' lngValue6 + Kaku.
            BoxPoint(i).X = (m2tX(lngValue1) + L(i) * System.Math.Cos(Rt(i) + ((lngValue6 + Kaku) * 3.141592 / 180)))
            BoxPoint(i).Y = (m2tY(lngValue2) - L(i) * System.Math.Sin(Rt(i) + ((lngValue6 + Kaku) * 3.141592 / 180)))
        Next i
        '
        Call MoveToEx(hdc, BoxPoint(0).X, BoxPoint(0).Y, BoxPoint(3))
        ' MoveToEx writes the previous current position into BoxPoint(3), the one spare slot, and
        ' the line is drawn with the wide pen before it is released.
        Call LineTo(hdc, BoxPoint(1).X, BoxPoint(1).Y)
        SelectObject(hdc, hOldPen)
        DeleteObject(hpen)

        ReDim P1(10)
        ReDim Pt1(10)
        ReDim P2(10)
        ReDim Pt2(10)
        If intFaceCnt_L > 0 Then
            idx = 0
            P1(0).X = 0
            P1(0).Y = 0
            Pt1(0).X = P1(0).X
            Pt1(0).Y = P1(0).Y
        End If
        ' The left face adds Kaku to the angle and the right face does not, but both start from
        ' (0,0) with distance 0, so each lands on the centre either way.
        For idx = 0 To intFaceCnt_L - 1
            L(idx) = System.Math.Sqrt(P1(idx).X ^ 2 + P1(idx).Y ^ 2)
            Rt(idx) = Atn2(CDblSafty(P1(idx).Y), CDblSafty(P1(idx).X))
            P1(idx).X = lngValue1 + L(idx) * System.Math.Cos(Rt(idx) + ((lngValue6 + Kaku) * 3.141592 / 180))
            P1(idx).Y = lngValue2 - L(idx) * System.Math.Sin(Rt(idx) + ((lngValue6 + Kaku) * 3.141592 / 180))
        Next
        '
        For idx = 0 To intFaceCnt_L - 1
            Pt1(idx).X = m2tW(Pt1(idx).X)
            Pt1(idx).Y = m2tH(Pt1(idx).Y)
            L(idx) = System.Math.Sqrt(Pt1(idx).X ^ 2 + Pt1(idx).Y ^ 2)
            Rt(idx) = Atn2(CDblSafty(Pt1(idx).Y), CDblSafty(Pt1(idx).X))
            Pt1(idx).X = m2tX(lngValue1) + L(idx) * System.Math.Cos(Rt(idx) + ((lngValue6 + Kaku) * 3.141592 / 180))
            Pt1(idx).Y = m2tY(lngValue2) - L(idx) * System.Math.Sin(Rt(idx) + ((lngValue6 + Kaku) * 3.141592 / 180))
        Next
        '
        cnt = 0
        ' As in DrawSymbolDuctConn, each "L" entry receives element 0.
        For idx = 0 To 20
            If ConPointWork(idx).Face = "L" Then
                RAPointWork(idx).X = P1(cnt).X
                RAPointWork(idx).Y = P1(cnt).Y
                zPointWork(idx).X = Pt1(cnt).X
                zPointWork(idx).Y = Pt1(cnt).Y
            End If
        Next
        '
        '割り付けデータ(Ｒ)
        If intFaceCnt_R > 0 Then
            idx = 0
            P2(0).X = 0
            P2(0).Y = 0
            Pt2(0).X = P2(0).X
            Pt2(0).Y = P2(0).Y
        End If
        For idx = 0 To intFaceCnt_R - 1
            L(idx) = System.Math.Sqrt(P2(idx).X ^ 2 + P2(idx).Y ^ 2)
            Rt(idx) = Atn2(CDblSafty(P2(idx).Y), CDblSafty(P2(idx).X))
            P2(idx).X = lngValue1 + L(idx) * System.Math.Cos(Rt(idx) + (lngValue6 * 3.141592 / 180))
            P2(idx).Y = lngValue2 - L(idx) * System.Math.Sin(Rt(idx) + (lngValue6 * 3.141592 / 180))
        Next
        '
        For idx = 0 To intFaceCnt_R - 1
            Pt2(idx).X = m2tW(Pt2(idx).X)
            Pt2(idx).Y = m2tH(Pt2(idx).Y)
            L(idx) = System.Math.Sqrt(Pt2(idx).X ^ 2 + Pt2(idx).Y ^ 2)
            Rt(idx) = Atn2(CDblSafty(Pt2(idx).Y), CDblSafty(Pt2(idx).X))
            Pt2(idx).X = m2tX(lngValue1) + L(idx) * System.Math.Cos(Rt(idx) + (lngValue6 * 3.141592 / 180))
            Pt2(idx).Y = m2tY(lngValue2) - L(idx) * System.Math.Sin(Rt(idx) + (lngValue6 * 3.141592 / 180))
        Next
        '
        cnt = 0
        ' Each "R" entry likewise receives element 0 of P2 and Pt2.
        For idx = 0 To 20
            If ConPointWork(idx).Face = "R" Then
                RAPointWork(idx).X = P2(cnt).X
                RAPointWork(idx).Y = P2(cnt).Y
                zPointWork(idx).X = Pt2(cnt).X
                zPointWork(idx).Y = Pt2(cnt).Y
            End If
        Next
        '
        lngValue5 = lngOldMax
    End Sub

End Class
