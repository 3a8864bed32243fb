' Draws text labels for drawing symbols onto a GDI device context, converting model coordinates to
' screen coordinates with the basZumen mapping helpers. DrawKigouBox_Move paints a filled
' rectangle sized to the label's ANSI byte length and writes the label inside it.
' DrawKigouFloorConn places a label at a point rotated around the symbol origin, and may add a
' second text beside it. Both methods temporarily scale the shared lngValue5 field (and lngValue7
' in the first) by sngValue9 and restore it before returning. Each GDI pen, brush and font is
' selected, used, re-selected out and then deleted.
Option Strict Off
Option Explicit On

Imports System.Math
Imports VB = Microsoft.VisualBasic

Partial Friend Class Zukei

    ''' <summary>
    ''' Draws the symbol's label (strKigou, or strHinban for types 34 and 35) as text over a
    ''' rectangle anchored at the symbol's scaled KigouX/KigouY offset from lngValue1/lngValue2.
    ''' Nothing is drawn when the label is blank.
    ''' </summary>
    Private Sub DrawKigouBox_Move(ByRef hdc As Integer)
        Dim Index As Short
        Dim POINT(3) As basZumen.POINTAPI
        Dim IP As Short
        Dim flg() As Double
        Dim Kaku() As Double
        Dim pntCX() As Integer
        Dim pntCY() As Integer
        Dim intIpn As Short
        Dim retInt As Short
        Dim Box As String
        Dim hFont As Integer
        Dim hFontPrev As Integer

        Dim sngMojiSize As Single
        Dim sngMojiBase As Single
        Dim vntReturn() As String
        Dim intNum As Short
        Dim intCRLF As Short
        Dim strWork As String
        Dim strToolLabel As String
        Dim i As Short
        Dim lngOrgCx() As Integer
        Dim lngOrgCy() As Integer
        Dim intWakuX As Short
        Dim intWakuY As Short
        Dim lngWaku1 As Integer
        Dim lngWaku2 As Integer
        Dim x As Integer
        Dim y As Integer
        Dim hPenPrev As Integer
        Dim hPen As Integer
        Dim hBrushPrev As Integer
        Dim hBrush As Integer

        Dim px As Integer
        Dim str As String
        Dim intLen As Integer
        Dim strWork1 As String
        Dim strWork2 As String
        Dim lngFontHeight As Integer
        ReDim flg(3)
        ReDim Kaku(3)
        ReDim pntCX(1)
        ReDim pntCY(1)
        ReDim lngOrgCx(2)
        ReDim lngOrgCy(2)
        Index = 0


        sngMojiSize = 5
        If basZumen.gsngKigouRatio <> 0 Then sngMojiSize = sngMojiSize * basZumen.gsngKigouRatio

        Dim lngWk5 As Integer 'kakudai 2012/02/23
        Dim lngWk7 As Integer
        Dim intWk As Integer
        'kakudai 2012/02/23 string kigou
        If intType = 34 Or intType = 35 Then
            ' taiki edit from 100 by point
        Else
            ' Other symbol types are gated by IsKigouLabelDraw on strStrings. A zero result leaves
            ' before any field is changed, so the later restore is not needed on this path.
            If basZumen.IsKigouLabelDraw(strStrings) = 0 Then Exit Sub
        End If
        '
        lngWk5 = lngValue5
        ' lngValue5 and lngValue7 are saved here because they are multiplied by sngValue9 below
        ' and put back at the end, so the scaling does not build up across calls.
        lngWk7 = lngValue7
        'raster kakudai

        If sngValue9 = 0 Then sngValue9 = 1
        ' A zero sngValue9 is stored back as 1 on the object, so it stays 1 for later calls as
        ' well.
        lngValue5 = lngValue5 * sngValue9
        lngValue7 = lngValue7 * sngValue9
        'kakudai end



        'string kigou kakudai 2012/03/13
        lngOrgCx(1) = (KigouX)
        lngOrgCy(1) = (KigouY)
        intWk = (lngValue1 + KigouX)
        pntCX(1) = basZumen.m2tX(intWk)
        intWk = (lngValue2 + KigouY)
        pntCY(1) = basZumen.m2tY(intWk)

        'kakudai string kigou
        intWk = (lngValue1 + KigouX * sngValue9)
        ' The scaled offset KigouX*sngValue9 replaces the unscaled anchor computed just above.
        ' pntCX(1)/pntCY(1) is the screen point where the text starts.
        pntCX(1) = basZumen.m2tX(intWk)
        intWk = (lngValue2 + KigouY * sngValue9)
        pntCY(1) = basZumen.m2tY(intWk)

        ' When the global symbol mode is on, the screen anchor is copied into basZumen globals for
        ' other code to read.
        If basZumen.gintKigouMode > 0 Then
            basZumen.gintKigouX = pntCX(1)
            basZumen.gintKigouY = pntCY(1)
        End If
        If Trim(strKigou) <> "" Then
            strToolLabel = strKigou

            If intType = 34 Or intType = 35 Then strToolLabel = strHinban

            ' The box width allows half the text size for each ANSI byte of strToolLabel. For
            ' types 34 and 35 that is strHinban, which is also the text drawn below.
            Index = basCommon.AnsiLenB(strToolLabel)
            sngMojiSize = 12
            Dim stw As Integer = 240
            ' The text size shrinks as zoom grows. For example, Zoom 2 and sngValue9 1 give
            ' 240/2*1 = 120 model units.
            sngMojiSize = basCommon.CDblSafty(stw) / basCommon.CDblSafty(basZumen.ZumenArea.Zoom) * sngValue9

            ' Plans numbered 50 or lower ignore the zoom-based size and use the global
            ' gsngMojiSize instead.
            If L_W.PlanNo > 50 Then
            Else
                sngMojiSize = basZumen.gsngMojiSize
            End If

            ' The size is kept before gsngKigouRatio is applied. The frame margins use this base
            ' value, while the box width, box height and font use the ratio-scaled size.
            sngMojiBase = sngMojiSize

            If basZumen.gsngKigouRatio <> 0 Then sngMojiSize = sngMojiSize * basZumen.gsngKigouRatio

            intWakuX = basZumen.m2tW(2)
            intWakuY = basZumen.m2tW(2)
            intWakuX = 40 / basCommon.CDblSafty(basZumen.ZumenArea.Zoom) * sngValue9
            intWakuY = 40 / basCommon.CDblSafty(basZumen.ZumenArea.Zoom) * sngValue9

            intWakuX = basZumen.m2tW(intWakuX)
            intWakuY = basZumen.m2tH(intWakuY)

            intWakuX = basZumen.m2b(1) * L_W.Ratio
            intWakuY = basZumen.m2b(1) * L_W.Ratio
            intWk = (sngMojiBase / 2)
            ' Each margin is a third of the screen size of half the base size. With a base of 120,
            ' that is m2tW(60)/3 horizontally and m2tH(60)/3 vertically.
            intWakuX = basZumen.m2tW(intWk) / 3

            intWk = (sngMojiBase / 2)
            intWakuY = basZumen.m2tH(intWk) / 3

            POINT(0).X = pntCX(1) - intWakuX
            POINT(0).Y = pntCY(1) - intWakuY
            ' The box runs from the anchor minus the margin to the anchor plus half the text size
            ' per ANSI byte plus the margin. Its height is one text height plus a margin above and
            ' below.
            POINT(1).X = pntCX(1) + basZumen.m2tW(sngMojiSize / 2) * Index + intWakuX
            POINT(1).Y = pntCY(1) - intWakuY
            POINT(2).X = pntCX(1) + basZumen.m2tW(sngMojiSize / 2) * Index + intWakuX
            POINT(2).Y = pntCY(1) + basZumen.m2tH(sngMojiSize) + intWakuY
            POINT(3).X = pntCX(1) - intWakuX
            POINT(3).Y = pntCY(1) + basZumen.m2tH(sngMojiSize) + intWakuY
            lngWaku1 = basZumen.m2tW(sngMojiBase) / 3
            If intWakuX < 2 Then

                POINT(0).X = pntCX(1) - lngWaku1
                POINT(1).X = pntCX(1) + basZumen.m2tW(sngMojiSize / 2) * Index + lngWaku1 * 1.2
                POINT(2).X = pntCX(1) + basZumen.m2tW(sngMojiSize / 2) * Index + lngWaku1 * 1.2
                POINT(3).X = pntCX(1) - lngWaku1
            Else

                POINT(1).X = pntCX(1) + basZumen.m2tW(sngMojiSize / 2) * Index + intWakuX * 1.2
                POINT(2).X = pntCX(1) + basZumen.m2tW(sngMojiSize / 2) * Index + intWakuX * 1.2

            End If

            intWk = (sngMojiBase / 3)
            lngWaku2 = basZumen.m2tW(intWk)


            ' These X values replace both earlier alternatives. The horizontal margin becomes
            ' m2tW(base/3), for example m2tW(40) for a base of 120, and it is 1.2 times wider on
            ' the right.
            POINT(0).X = pntCX(1) - lngWaku2
            POINT(1).X = pntCX(1) + basZumen.m2tW(sngMojiSize / 2) * Index + lngWaku2 * 1.2
            POINT(2).X = pntCX(1) + basZumen.m2tW(sngMojiSize / 2) * Index + lngWaku2 * 1.2
            POINT(3).X = pntCX(1) - lngWaku2

            ' With intKigouTest set to 1, the box has a black outline and light green fill.
            ' Otherwise both outline and fill are white.
            If gIni.intKigouTest = 1 Then
                'For drawing
                hPen = basZumen.CreatePen(0, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
            Else
                'for hyouji
                hPen = basZumen.CreatePen(0, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White))
            End If

            hPenPrev = basZumen.SelectObject(hdc, hPen)

            If gIni.intKigouTest = 1 Then
                'For drawing
                hBrush = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.LightGreen))
            Else
                'for hyouji
                hBrush = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White))
            End If

            hBrushPrev = basZumen.SelectObject(hdc, hBrush)

            ' The four corners are passed as a contiguous array starting at POINT(0). Afterwards
            ' each object is deselected, in reverse order of selection, before it is deleted.
            basZumen.Polygon(hdc, POINT(0), 4)
            Debug.Print("Box=" & POINT(0).X & "," & POINT(0).Y)
            basZumen.SelectObject(hdc, hBrushPrev)
            basZumen.DeleteObject(hBrush)
            basZumen.SelectObject(hdc, hPenPrev)
            basZumen.DeleteObject(hPen)


            ' Assigning to the Integer intWk rounds the size to a whole number. That rounded value
            ' is stored back, so the font width is half of the rounded height size.
            intWk = (sngMojiSize)
            lngFontHeight = basZumen.m2tH(intWk)
            sngMojiSize = intWk

            intWk = (sngMojiSize / 2)
            Dim lngFontWidth As Integer
            lngFontWidth = basZumen.m2tW(intWk)

            ' The font uses half the height as its width, weight 700 (bold) and character set 1.
            hFont = basZumen.CreateFont(lngFontHeight, lngFontWidth, 0, 0, 700, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ ゴシック")
            hFontPrev = basZumen.SelectObject(hdc, hFont)
            Box = strToolLabel
            ' Background mode 2 paints a white cell behind the text. Mode 1 (transparent) is set
            ' again afterwards so later drawing on this DC is not affected.
            basZumen.SetBkMode(hdc, 2) 'OPAQUE
            basZumen.SetBkColor(hdc, VB.RGB(255, 255, 255))
            basZumen.TextOut(hdc, pntCX(1), pntCY(1), Box, basCommon.AnsiLenB(Box))
            basZumen.SetBkMode(hdc, 1)

            basZumen.SelectObject(hdc, hFontPrev)
            basZumen.DeleteObject(hFont)
        End If
        ' The pre-scaling values saved at the start are put back.
        lngValue5 = lngWk5
        lngValue7 = lngWk7
    End Sub

    ''' <summary>
    ''' Draws a floor-connection label next to the symbol. strType "Out" places it at a 45-degree
    ''' turn, and any other value at 225 degrees, both added to the symbol angle lngValue6.
    ''' </summary>
    Private Sub DrawKigouFloorConn(ByRef hdc As Integer, ByRef strType As String)
        Dim Index As Short
        Dim POINT(7) As basZumen.POINTAPI
        Dim IP As Short
        Dim flg(7) As Double
        Dim Kaku(7) As Double
        Dim pntCX(1) As Integer
        Dim pntCY(1) As Integer
        Dim intIpn As Short
        Dim retInt As Short
        Dim Box As String
        Dim hFont As Integer
        Dim hFontPrev As Integer

        Dim sngMojiSize As Single
        Dim vntReturn() As String
        Dim intNum As Short
        Dim intCRLF As Short
        Dim strWork As String
        Dim strToolLabel As String
        Dim i As Short
        Dim lngOrgCx(2) As Integer
        Dim lngOrgCy(2) As Integer
        Dim intWakuX As Short
        Dim intWakuY As Short
        Dim x As Integer
        Dim y As Integer
        Dim hPenPrev As Integer
        Dim hPen As Integer
        Dim hBrushPrev As Integer
        Dim hBrush As Integer

        Dim px As Integer
        Dim str As String
        Dim intLen As Integer
        Dim strWork1 As String
        Dim strWork2 As String
        Dim lngFontHeight As Integer
        Dim lngFontWidth As Integer

        Dim intAngle As Integer
        Dim intAng As Integer
        Dim strWork4 As String
        Dim intLench As Integer 'kakudai 2012/03/21

        Dim lngWk5 As Integer 'kakudai 2012/02/29 string kigou
        Dim sngWk9 As Single 'kakudai 2012/02/29 moji size
        Dim lngWk7 As Integer
        Dim sngKuuWk As Single
        Dim sngKuu1wk As Single
        Dim intMarginX As Integer
        Dim intMarginY As Integer
        Dim intWk As Integer

        sngMojiSize = 5
        If basZumen.gsngKigouRatio <> 0 Then sngMojiSize = sngMojiSize * basZumen.gsngKigouRatio

        'kakudai 2012/02/23 string kigou
        If intType = 34 Or intType = 35 Then
            ' taiki edit from 100 by point
        Else
            If basZumen.IsKigouLabelDraw(strStrings) = 0 Then Exit Sub
        End If
        '

        Dim strWork3 As String
        ' lngValue5 is the label's distance from the origin. It is scaled below and restored at
        ' the end.
        lngWk5 = lngValue5
        Dim vntstrings() As String
        ReDim vntstrings(0)
        Dim strWork9 As String

        ' strStrings is split on commas into vntstrings, and the return value goes into intCRLF.
        intCRLF = basCommon.SplitStringByDelimiter(strStrings, vntstrings, ",")
        If strKigou = "p" Or vntstrings(1) = "p" Then
        End If

        Dim intMojiKaku As Integer

        If sngValue9 = 0 Then sngValue9 = 1
        lngValue5 = lngValue5 * sngValue9
        ' Scale_S only enlarges the distance. Values of 1 or less leave it unchanged.
        If Scale_S > 1.0# Then
            lngValue5 = lngValue5 * Scale_S
        End If

        If strType = "Out" Then
            intMojiKaku = 45
        Else
            intMojiKaku = 225
        End If

        strWork1 = ""

        intCRLF = basCommon.SplitStringByDelimiter(strStrings, vntstrings, ",")
        ' When the split returns 10, element 10 is not read. Otherwise element 10 becomes the
        ' optional second text, and "0" counts as empty.
        If intCRLF = 10 Then
        Else
            strWork1 = vntstrings(10)
            If vntstrings(10) = "0" Then
                strWork1 = ""
            End If
        End If


        sngMojiSize = 12
        Dim stw As Integer = 240
        ' Unlike DrawKigouBox_Move, gsngKigouRatio is applied before the PlanNo check, so plans 50
        ' and lower use gsngMojiSize without the ratio.
        sngMojiSize = basCommon.CDblSafty(stw) / basCommon.CDblSafty(basZumen.ZumenArea.Zoom) * sngValue9

        If basZumen.gsngKigouRatio <> 0 Then sngMojiSize = sngMojiSize * basZumen.gsngKigouRatio

        If L_W.PlanNo > 50 Then
        Else
            sngMojiSize = basZumen.gsngMojiSize
        End If

        intWk = (sngMojiSize / 2)
        intWakuX = basZumen.m2tW(intWk)
        intWk = (sngMojiSize / 2)
        intWakuY = basZumen.m2tH(intWk)

        ' The unrotated offset is lngValue5 plus half a text size along X, and half a text height
        ' up ("Out") or down (otherwise).
        POINT(0).X = basZumen.m2tW(lngValue5) + basZumen.m2tW(sngMojiSize) / 2

        If strType = "Out" Then
            POINT(0).Y = basZumen.m2tH(sngMojiSize) / 2
        Else
            POINT(0).Y = -basZumen.m2tH(sngMojiSize) / 2
        End If

        For IP = 0 To 0
            ' The offset is turned into a length and an angle, rotated, and added to the symbol's
            ' screen origin. Example: offset (30,40) gives length 50; if Atn2 returns about 53.13
            ' degrees, "Out" with lngValue6 0 turns it to 98.13 degrees, giving roughly (-7,
            ' -49.5) from the origin.
            flg(IP) = Sqrt(POINT(IP).X ^ 2 + (POINT(IP).Y ^ 2))
            Kaku(IP) = basZumen.Atn2(basCommon.CDblSafty(POINT(IP).Y), basCommon.CDblSafty(POINT(IP).X))
            'm2tX()にて拡大を入れた
            POINT(IP).X = basZumen.m2tX(lngValue1) + flg(IP) * Cos(Kaku(IP) + (lngValue6 + intMojiKaku) * 3.141592 / 180)
            ' The sine term is subtracted because screen Y increases downward, which makes the
            ' rotation counter-clockwise on screen.
            POINT(IP).Y = basZumen.m2tY(lngValue2) - flg(IP) * Sin(Kaku(IP) + (lngValue6 + intMojiKaku) * 3.141592 / 180)
            'm2tX()にて拡大を入れた
        Next

        ' The text origin is nudged from the rotated point: up by a tenth of lngValue5 for "Out",
        ' or left by a fifth of it otherwise.
        If strType = "Out" Then

            lngOrgCx(1) = POINT(0).X
            lngOrgCy(1) = POINT(0).Y - basZumen.m2tH(lngValue5 * 0.1)

        Else
            lngOrgCx(1) = POINT(0).X - basZumen.m2tW(lngValue5 * 0.2)
            lngOrgCy(1) = POINT(0).Y
        End If

        ' A black pen is selected for the duration of the text output and released at the end,
        ' whether or not any text is drawn.
        hPen = basZumen.CreatePen(0, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
        hPenPrev = basZumen.SelectObject(hdc, hPen)

        If Trim(strKigou) <> "" Then
            lngFontHeight = basZumen.m2tH(sngMojiSize)
            intWk = (sngMojiSize / 2)
            lngFontWidth = basZumen.m2tW(intWk)
            hFont = basZumen.CreateFont(lngFontHeight, lngFontWidth, 0, 0, 700, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ ゴシック")
            hFontPrev = basZumen.SelectObject(hdc, hFont)
            Box = strKigou
            ' Types 34 and 35 show strHinban in place of strKigou, matching DrawKigouBox_Move.
            If intType = 34 Or intType = 35 Then Box = strHinban

            basZumen.SetBkMode(hdc, 2) 'OPAQUE
            basZumen.SetBkColor(hdc, VB.RGB(255, 255, 255))
            basZumen.TextOut(hdc, lngOrgCx(1), lngOrgCy(1), Box, basCommon.AnsiLenB(Box))
            basZumen.SetBkMode(hdc, 1)

            basZumen.SelectObject(hdc, hFontPrev)
            basZumen.DeleteObject(hFont)


            ' The second text is drawn only when both the symbol label and strWork1 are non-blank.
            ' For types 34 and 35 it reads "：" followed by strWork1; other types repeat strKigou.
            If Trim(strWork1) <> "" Then
                lngFontHeight = basZumen.m2tH(sngMojiSize)
                intWk = (sngMojiSize / 2)
                lngFontWidth = basZumen.m2tW(intWk)
                hFont = basZumen.CreateFont(lngFontHeight, lngFontWidth, 0, 0, 700, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ ゴシック")
                hFontPrev = basZumen.SelectObject(hdc, hFont)
                Box = strKigou
                If intType = 34 Or intType = 35 Then Box = "：" & Trim(strWork1)

                basZumen.SetBkMode(hdc, 2) 'OPAQUE
                basZumen.SetBkColor(hdc, VB.RGB(255, 255, 255))
                ' It is placed 1.2 text heights to the right of the first text's origin, on the
                ' same baseline.
                basZumen.TextOut(hdc, lngOrgCx(1) + basZumen.m2tH(sngMojiSize) * 1.2, lngOrgCy(1), Box, basCommon.AnsiLenB(Box))
                basZumen.SetBkMode(hdc, 1)

                basZumen.SelectObject(hdc, hFontPrev)
                basZumen.DeleteObject(hFont)
            End If
        End If

        basZumen.SelectObject(hdc, hPenPrev)
        basZumen.DeleteObject(hPen)
        ' Only lngValue5 is changed in this method, so only lngValue5 is restored.
        lngValue5 = lngWk5
    End Sub
End Class
