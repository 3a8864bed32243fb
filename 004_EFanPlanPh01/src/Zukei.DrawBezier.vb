' Draws one duct segment of a Zukei shape onto a GDI device context in two passes. The first is a
' wide white underlay traced along the segment. The second is a narrower pen whose width and
' colour come from the type code in lngValue7, the group number in lngGroopNo and the
' comma-separated record in strStrings. Points are start (lngValue1, lngValue2), middle or control
' (lngValue5, lngValue6) and end (lngValue3, lngValue4), each passed through m2tX/m2tY first. Each
' pen and brush created here is selected into hdc, used, then swapped back out and deleted before
' the next stage. Group 1000 skips the underlay and is drawn as a filled band instead.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class Zukei
	
	'両線で直線を描く(ベジェ線でも使う)
	Private Sub DrawBezier(ByRef hdc As Integer)
		
		Dim PenBorder As Integer
		Dim OldPenBorder As Integer

        ' Four slots: the polyline paths fill three, while the Bezier and the filled band use all
        ' four.
        Dim Points(3) As basZumen.POINTAPI

        ' Integer scale from the device reading divided by 96: 1 on a 96-DPI screen, 2 at 192, and
        ' 120/96 = 1.25 is stored as 1. It is the base unit of the longNumber width formulas.
        Dim DefaultWidth As Integer
        ' Extra width added to the white underlay so it shows around the coloured line. It is set
        ' to 0 for group 1000, which draws no underlay.
        Dim blackWidth As Integer

        ' Fields of strStrings: index 7 chooses the pen colour and index 6 goes into intNo.
        Dim aryStrings() As String
        Dim strData As String
        Dim intCount As Short
        Dim intNo As Short
        Dim strStrings2 As String
        Dim Case_Renamed As Short
        ' Width handed to the coloured pen. Until the final assignment below, it also serves as a
        ' scratch value.
        Dim longNumber As Integer
        Dim intGroopNo As Short

        Dim i As Integer

        ' Pen width before ratio scaling. It stays 0 for type codes that none of the Select blocks
        ' list.
        Dim intPenSize As Integer


        'デフォルトのの太さ
        DefaultWidth = (basZumen.GetDeviceCaps(hdc, 88) / 96) '96は仮の値（ディスプレイ解像度は96DPI）
        '--------------------------

        Select Case lngValue7
            ' These type codes first get a dotted lime guide triangle through start, end and
            ' middle. Its pen is restored and deleted at once, so later stages start from hdc's
            ' own pen.
            Case 13, 14, 15, 16, 17, 18, 19, 20, 21, 23, 25
                PenBorder = basZumen.CreatePen(basZumen.PS_DOT, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Lime))
                OldPenBorder = basZumen.SelectObject(hdc, PenBorder)
                ' MoveToEx stores the previous current position in Points(0). Every later drawing
                ' path sets Points(0) again before reading it.
                basZumen.MoveToEx(hdc, basZumen.m2tX(lngValue1), basZumen.m2tY(lngValue2), Points(0))
                basZumen.LineTo(hdc, basZumen.m2tX(lngValue3), basZumen.m2tY(lngValue4))
                basZumen.LineTo(hdc, basZumen.m2tX(lngValue5), basZumen.m2tY(lngValue6))
                basZumen.LineTo(hdc, basZumen.m2tX(lngValue1), basZumen.m2tY(lngValue2))
                basZumen.SelectObject(hdc, OldPenBorder)
                basZumen.DeleteObject(PenBorder)
        End Select


        ' Type code 0 draws nothing; codes not listed below still draw, with zero base widths.
        If lngValue7 = 0 Then Exit Sub


        '----ベジェ線の太さの変更--------

        longNumber = (basZumen.gintDuctPenSize100 * 0.5) * basFanPlanning.L_W.Ratio
        ' blackWidth comes to about half the base width. With gintDuctPenSize100 = 10 and Ratio =
        ' 2, longNumber = 10 and blackWidth = 15 - 10 = 5.
        blackWidth = (longNumber * 1.5) - (longNumber)


        ' Per type code, intPenSize is gintDuctPenSize100 times a size factor times the plan
        ' ratio, and it sizes the white underlay. Codes sharing a Case, such as 5 and 14, get the
        ' same width. longNumber is set again before any pen uses it.
        Select Case lngValue7
            Case 4, 13
                longNumber = (2.25 * (1.5 * DefaultWidth))
                intPenSize = ((basZumen.gintDuctPenSize100 * 0.5) * basFanPlanning.L_W.Ratio)
            Case 22, 23
                longNumber = (2.25 * (1.5 * DefaultWidth))
                intPenSize = ((basZumen.gintDuctPenSize100 * 0.75) * basFanPlanning.L_W.Ratio)
            Case 5, 14
                ' For codes 5/14 and 7/16, an empty record or a group 1 to 399 takes the thinner
                ' formula, and any other record takes the 3-unit one.
                If strStrings = "" Then
                    longNumber = (2.25 * (1 * DefaultWidth))
                ElseIf lngGroopNo > 0 And lngGroopNo < 400 Then
                    longNumber = (2.25 * (1 * DefaultWidth))
                Else
                    longNumber = (2.25 * (3 * DefaultWidth))
                End If
                intPenSize = ((basZumen.gintDuctPenSize100 * 1) * basFanPlanning.L_W.Ratio)
            Case 6, 15
                longNumber = (2.25 * (3 * DefaultWidth))
                intPenSize = ((basZumen.gintDuctPenSize100 * 1.25) * basFanPlanning.L_W.Ratio)
            Case 7, 16
                If strStrings = "" Then
                    longNumber = (1.5 * (1.5 + (1.5 * DefaultWidth)))
                ElseIf lngGroopNo > 0 And lngGroopNo < 400 Then
                    longNumber = (1.5 * (1.5 + (1.5 * DefaultWidth)))
                Else
                    longNumber = (2.25 * (3 * DefaultWidth))
                End If
                intPenSize = ((basZumen.gintDuctPenSize100 * 1.5) * basFanPlanning.L_W.Ratio)
            Case 24, 25
                longNumber = (1.5 * (1.5 + (1.5 * DefaultWidth)))
                intPenSize = ((basZumen.gintDuctPenSize100 * 1.5) * basFanPlanning.L_W.Ratio)
            Case 8, 17
                longNumber = (2.25 * (4 * DefaultWidth))
                intPenSize = ((basZumen.gintDuctPenSize100 * 2) * basFanPlanning.L_W.Ratio)
            Case 9, 18
                longNumber = (2.25 * (4 * DefaultWidth))
                intPenSize = ((basZumen.gintDuctPenSize100 * 2.5) * basFanPlanning.L_W.Ratio)
			Case 10, 19
                longNumber = (2.25 * (4 * DefaultWidth))
                intPenSize = ((basZumen.gintDuctPenSize100 * 3) * basFanPlanning.L_W.Ratio)
			Case 11, 20
                longNumber = (2.25 * (4 * DefaultWidth))
                intPenSize = ((basZumen.gintDuctPenSize100 * 3.5) * basFanPlanning.L_W.Ratio)
			Case 12, 21
                longNumber = (2.25 * (4 * DefaultWidth))
                intPenSize = ((basZumen.gintDuctPenSize100 * 3) * basFanPlanning.L_W.Ratio)
        End Select


        ' Group 1000 draws no white underlay and gets its own width scaling further down.
        If lngGroopNo = 1000 Then
            blackWidth = 0
        Else
            ' Widen the underlay past the coloured pen. For code 5 with gintDuctPenSize100 = 10
            ' and Ratio = 2, intPenSize = 20 + 5 = 25.
            intPenSize = intPenSize + blackWidth

            ' Empty records and groups 1 to 399 replace that width. Groups in range take a fixed
            ' DPI-based width times the plan ratio, and empty records scale the widened width by
            ' gsngZumenRatio.
            If strStrings = "" Or (lngGroopNo > 0 And lngGroopNo < 400) Then
                If lngGroopNo > 0 And lngGroopNo < 400 Then
                    intPenSize = (2.25 * (1 * DefaultWidth))
                    intPenSize = (1.5 * (1.5 + (1.5 * DefaultWidth)))
                    ' The width in effect is 2.25 * 4 * DefaultWidth, which is 9 at DefaultWidth
                    ' 1, before the Ratio multiply on the next line.
                    intPenSize = (2.25 * (4 * DefaultWidth))
                    intPenSize = intPenSize * basFanPlanning.L_W.Ratio
                Else
                    intPenSize = intPenSize * basZumen.gsngZumenRatio
                End If
            End If


            ' Style 0 is a solid GDI pen. The white pen lives only inside this branch: selected,
            ' used for one path, then restored and deleted.
            PenBorder = basZumen.CreatePen(0, intPenSize, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White))
            OldPenBorder = basZumen.SelectObject(hdc, PenBorder)
            ' Code 24 draws the underlay as the four-point polygon start, start, start, end. It
            ' strokes only the straight start-to-end edge, encloses no area and ignores the middle
            ' point.
            If (lngValue7 = 24) Then
                Points(0).X = basZumen.m2tX(lngValue1)
                Points(0).Y = basZumen.m2tY(lngValue2)
                Points(1).X = basZumen.m2tX(lngValue1)
                Points(1).Y = basZumen.m2tY(lngValue2)
                Points(2).X = basZumen.m2tX(lngValue1)
                Points(2).Y = basZumen.m2tY(lngValue2)
                Points(3).X = basZumen.m2tX(lngValue3)
                Points(3).Y = basZumen.m2tY(lngValue4)
                basZumen.Polygon(hdc, Points(0), 4)


            Else
                ' Other codes trace start, middle, end as a two-segment polyline. PolyDraw reads
                ' one type byte per point, and with a count of 3 the fourth slot is not read.
                Dim arTypes(3) As Byte

                Points(0).X = basZumen.m2tX(lngValue1)
                Points(0).Y = basZumen.m2tY(lngValue2)
                Points(1).X = basZumen.m2tX(lngValue5)
                Points(1).Y = basZumen.m2tY(lngValue6)
                Points(2).X = basZumen.m2tX(lngValue3)
                Points(2).Y = basZumen.m2tY(lngValue4)

                arTypes(0) = 6 ' 最初の点にカーソルを移動
                arTypes(1) = 2 ' 直線を描画(ベジェ線の時は第一制御点)
                arTypes(2) = 2 ' 直線を描画(ベジェ線の時は第二制御点)
                basZumen.PolyDraw(hdc, Points(0), arTypes(0), 3)
            End If

            basZumen.SelectObject(hdc, OldPenBorder)
            basZumen.DeleteObject(PenBorder)

        End If

        '------------캔장형두께50/100구분---------------------
        Select Case lngValue7
            ' Second per-code table, for the coloured pass. intPenSize returns to the base width
            ' here, without the blackWidth increase.
            Case 4, 13
                longNumber = (1.5 * (1.5 * DefaultWidth))
                intPenSize = ((basZumen.gintDuctPenSize100 * 0.5) * basFanPlanning.L_W.Ratio)
            Case 22, 23
                longNumber = (1.5 * (1.5 * DefaultWidth))
                intPenSize = ((basZumen.gintDuctPenSize100 * 0.75) * basFanPlanning.L_W.Ratio)
            Case 5, 14
                If strStrings = "" Then
                    longNumber = (1.5 * (1 * DefaultWidth))
                ElseIf lngGroopNo > 0 And lngGroopNo < 400 Then
                    longNumber = (1.5 * (1 * DefaultWidth))
                Else
                    longNumber = (1.5 * (3 * DefaultWidth))
                End If
                intPenSize = ((basZumen.gintDuctPenSize100 * 1) * basFanPlanning.L_W.Ratio)
            Case 6, 15
                longNumber = (1.5 * (3 * DefaultWidth))
                intPenSize = ((basZumen.gintDuctPenSize100 * 1.25) * basFanPlanning.L_W.Ratio)
            Case 7, 16
                If strStrings = "" Then
                    longNumber = (1.5 + (1.5 * DefaultWidth))
                ElseIf lngGroopNo > 0 And lngGroopNo < 400 Then
                    longNumber = (1.5 + (1.5 * DefaultWidth))
                Else
                    longNumber = (1.5 + (3 * DefaultWidth))
                End If
                intPenSize = ((basZumen.gintDuctPenSize100 * 1.5) * basFanPlanning.L_W.Ratio)
            Case 24, 25
                longNumber = (1.5 + (1.5 * DefaultWidth))
                intPenSize = ((basZumen.gintDuctPenSize100 * 1.5) * basFanPlanning.L_W.Ratio)
            Case 8, 17
                longNumber = (1.5 + (4 * DefaultWidth))
                intPenSize = ((basZumen.gintDuctPenSize100 * 2) * basFanPlanning.L_W.Ratio)
            Case 9, 18
                longNumber = (1.5 + (4 * DefaultWidth))
                intPenSize = ((basZumen.gintDuctPenSize100 * 2.5) * basFanPlanning.L_W.Ratio)
            Case 10, 19
                longNumber = (1.5 + (4 * DefaultWidth))
                intPenSize = ((basZumen.gintDuctPenSize100 * 3) * basFanPlanning.L_W.Ratio)
            Case 11, 20
                longNumber = (1.5 + (4 * DefaultWidth))
                intPenSize = ((basZumen.gintDuctPenSize100 * 3.5) * basFanPlanning.L_W.Ratio)
                intPenSize = ((basZumen.gintDuctPenSize100 * 3.5) * basFanPlanning.L_W.Ratio)
            Case 12, 21
                longNumber = (1.5 + (4 * DefaultWidth))
                intPenSize = ((basZumen.gintDuctPenSize100 * 3) * basFanPlanning.L_W.Ratio)
        End Select

        ' Group 1000 scales its width by gsngDuctRatio in place of the underlay adjustments.
        If lngGroopNo = 1000 Then
            intPenSize = intPenSize * basZumen.gsngDuctRatio
        End If

        ' Sets the coloured pen width on both branches. Groups 1 to 399 take (1.5 + 4 *
        ' DefaultWidth) * Ratio: at DefaultWidth 1 that is 5.5, stored in the Integer as 6 by
        ' round-to-even, then 12 at Ratio 2. Other groups use intPenSize, for example 20 for code
        ' 5 against the 25-wide underlay, leaving 2.5 units of white either side.
        If lngGroopNo > 0 And lngGroopNo < 400 Then
            longNumber = (1.5 + (1.5 * DefaultWidth))
            longNumber = (1.5 + (1.5 * DefaultWidth))
            longNumber = (1.5 + (4 * DefaultWidth))
            longNumber = longNumber * basFanPlanning.L_W.Ratio
        Else
            longNumber = intPenSize
        End If


        '--------------------------------------------

        '색상부터 선택 하기
        'strStringsの値によりNo.振り分け
        ReDim aryStrings(-1)

        ' An empty or all-blank strStrings leaves strData empty, which selects the black pen
        ' below.
        strData = ""

        intNo = 0


        ' A non-blank record must give aryStrings at least eight entries, or reading index 7
        ' throws. Field 6 is converted to Short on assignment, so it must be numeric.
        If Trim(strStrings) <> "" Then
            intCount = basCommon.SplitStringByDelimiter(strStrings, aryStrings, ",")
            strData = aryStrings(7)
            intNo = aryStrings(6)
        End If

        Case_Renamed = 0
        intGroopNo = 0
        strStrings2 = ""

        '----グループＮｏの表示  -----------
        Select Case Case_Renamed
            Case 1
            Case 2
            Case Else
                ' Within each of the D, F, S, N, Z, X and W families, every listed code shares one
                ' colour, so splitting them over several Case lines changes nothing. "D7" and "C1"
                ' both get RGB(0, 0, 255), "" and "999" get black, and an unlisted code such as
                ' "D31" falls to RGB(255, 147, 147).
                Select Case strData
                    Case "D0", "D1", "D2", "D3", "D4"
                        PenBorder = basZumen.CreatePen(0, longNumber, VB.RGB(0, 0, 255))
                    Case "D5", "D6", "D7", "D8", "D9", "D10", "D11", "D12", "D13", "D14", "D15"
                        PenBorder = basZumen.CreatePen(0, longNumber, VB.RGB(0, 0, 255))
                    Case "D16", "D17", "D18", "D19", "D20", "D21", "D22", "D23", "D24", "D25", "D26", "D27", "D28", "D29", "D30"
                        PenBorder = basZumen.CreatePen(0, longNumber, VB.RGB(0, 0, 255))
                    Case "F0", "F1", "F2", "F3"
                        PenBorder = basZumen.CreatePen(0, longNumber, VB.RGB(75, 255, 75))
                    Case "F4", "F5", "F6", "F7", "F8", "F9", "F10", "F11", "F12", "F13", "F14", "F15"
                        PenBorder = basZumen.CreatePen(0, longNumber, VB.RGB(75, 255, 75))
                    Case "F16", "F17", "F18", "F19", "F20", "F21", "F22", "F23", "F24", "F25", "F26", "F27", "F28", "F29", "F30"
                        PenBorder = basZumen.CreatePen(0, longNumber, VB.RGB(75, 255, 75))
                    Case "S0", "S1", "S2"
                        PenBorder = basZumen.CreatePen(0, longNumber, VB.RGB(0, 154, 0))
                    Case "S3", "S4", "S5", "S6", "S7", "S8", "S9", "S10", "S11", "S12", "S13", "S14", "S15"
                        PenBorder = basZumen.CreatePen(0, longNumber, VB.RGB(0, 154, 0))
                    Case "S16", "S17", "S18", "S19", "S20", "S21", "S22", "S23", "S24", "S25", "S26", "S27", "S28", "S29", "S30"
                        PenBorder = basZumen.CreatePen(0, longNumber, VB.RGB(0, 154, 0))
                    Case "N0", "N1", "N2", "N3", "N4"
                        PenBorder = basZumen.CreatePen(0, longNumber, VB.RGB(200, 102, 202))
                    Case "N5", "N6", "N7", "N8", "N9", "N10", "N11", "N12", "N13", "N14", "N15"
                        PenBorder = basZumen.CreatePen(0, longNumber, VB.RGB(200, 102, 202))
                    Case "N16", "N17", "N18", "N19", "N20", "N21", "N22", "N23", "N24", "N25", "N26", "N27", "N28", "N29", "N30"
                        PenBorder = basZumen.CreatePen(0, longNumber, VB.RGB(200, 102, 202))
                    Case "N31", "N32", "N33", "N34", "N35", "N36", "N37", "N38", "N39", "N40", "N41", "N42", "N43", "N44", "N45", "N46", "N47", "N48", "N49", "N50"
                        PenBorder = basZumen.CreatePen(0, longNumber, VB.RGB(200, 102, 202))
                    Case "Z0", "Z1", "Z2", "Z9"
                        PenBorder = basZumen.CreatePen(0, longNumber, VB.RGB(0, 39, 180))
                    Case "Z3", "Z4", "Z5", "Z6", "Z7", "Z8", "Z10", "Z11", "Z12", "Z13", "Z14", "Z15"
                        PenBorder = basZumen.CreatePen(0, longNumber, VB.RGB(0, 39, 180))
                    Case "Z16", "Z17", "Z18", "Z19", "Z20", "Z21", "Z22", "Z23", "Z24", "Z25", "Z26", "Z27", "Z28", "Z29", "Z30"
                        PenBorder = basZumen.CreatePen(0, longNumber, VB.RGB(0, 39, 180))
                    Case "X0", "X1"
                        PenBorder = basZumen.CreatePen(0, longNumber, VB.RGB(33, 255, 255))
                    Case "X2", "X3", "X4", "X5", "X6", "X7", "X8", "X9", "X10", "X11", "X12", "X13", "X14", "X15"
                        PenBorder = basZumen.CreatePen(0, longNumber, VB.RGB(33, 255, 255))
                    Case "X16", "X17", "X18", "X19", "X20", "X21", "X22", "X23", "X24", "X25", "X26", "X27", "X28", "X29", "X30"
                        PenBorder = basZumen.CreatePen(0, longNumber, VB.RGB(33, 255, 255))
                    Case "W0", "W1", "W2", "W3", "W4", "W5", "W6", "W7", "W8", "W9", "W10", "W11", "W12", "W13", "W14", "W15"
                        PenBorder = basZumen.CreatePen(0, longNumber, VB.RGB(255, 63, 63))
                    Case "W16", "W17", "W18", "W19", "W20", "W21", "W22", "W23", "W24", "W25", "W26", "W27", "W28", "W29", "W30"
                        PenBorder = basZumen.CreatePen(0, longNumber, VB.RGB(255, 63, 63))
                    Case "A0", "A1"
                        PenBorder = basZumen.CreatePen(0, longNumber, VB.RGB(33, 255, 255))
                    Case ""
                        PenBorder = basZumen.CreatePen(0, longNumber, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
                    Case "999"
                        PenBorder = basZumen.CreatePen(0, longNumber, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
                    Case "C0"
                        PenBorder = basZumen.CreatePen(0, longNumber, VB.RGB(255, 102, 153))
                    Case "C1"
                        PenBorder = basZumen.CreatePen(0, longNumber, VB.RGB(0, 0, 255))
                    Case "C2"
                        PenBorder = basZumen.CreatePen(0, longNumber, VB.RGB(0, 39, 180))
                    Case Else
                        PenBorder = basZumen.CreatePen(0, longNumber, VB.RGB(255, 147, 147))
                End Select
        End Select
        '---------------------------------

        'グループNo.範囲内ならグループ色を
        Dim PenFromData As Integer = PenBorder
        ' Empty records and groups 1 to 399 may swap the data-coloured pen for another.
        ' PenFromData keeps the first handle so it can be deleted once a swap happens.
        If strStrings = "" Or (lngGroopNo > 0 And lngGroopNo < 400) Then
            ' Codes 5/14, 7/16 and 24/25 reset intPenSize to their base width. Other codes keep
            ' the value already set, including any gsngDuctRatio scaling.
            Select Case lngValue7
                Case 5, 14
                    longNumber = (1.5 * (1 * DefaultWidth))
                    intPenSize = ((basZumen.gintDuctPenSize100 * 1) * basFanPlanning.L_W.Ratio)
                Case 7, 16
                    longNumber = (1.5 + (1.5 * DefaultWidth))
                    intPenSize = ((basZumen.gintDuctPenSize100 * 1.5) * basFanPlanning.L_W.Ratio)
                Case 24, 25
                    longNumber = (1.5 + (1.5 * DefaultWidth))
                    intPenSize = ((basZumen.gintDuctPenSize100 * 1.5) * basFanPlanning.L_W.Ratio)
            End Select

            ' For groups 1 to 399 the width in effect is again (1.5 + 4 * DefaultWidth) * Ratio.
            ' Empty records use intPenSize times gsngZumenRatio.
            If lngGroopNo > 0 And lngGroopNo < 400 Then
                longNumber = (1.5 * (1 * DefaultWidth))
                longNumber = (1.5 + (1.5 * DefaultWidth))
                longNumber = (1.5 + (4 * DefaultWidth))
                longNumber = longNumber * basFanPlanning.L_W.Ratio
            Else
                longNumber = intPenSize * basZumen.gsngZumenRatio
            End If

            ' Codes 24 and 25 take their colour from strColorCodeName, where an empty name means
            ' Purple. A name not listed creates no pen, so the data-coloured pen and its earlier
            ' width stay in use.
            If lngValue7 = 24 Or lngValue7 = 25 Then
                Select Case strColorCodeName
                    Case "Purple", ""
                        PenBorder = basZumen.CreatePen(0, longNumber, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Purple))
                    Case "Plum"
                        PenBorder = basZumen.CreatePen(0, longNumber, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Plum))
                    Case "DarkOrange"
                        PenBorder = basZumen.CreatePen(0, longNumber, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.DarkOrange))
                    Case "Pink"
                        PenBorder = basZumen.CreatePen(0, longNumber, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Pink))
                    Case "Gold"
                        PenBorder = basZumen.CreatePen(0, longNumber, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Gold))
                    Case "YellowGreen"
                        PenBorder = basZumen.CreatePen(0, longNumber, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.YellowGreen))
                End Select
            Else
                ' Groups 1 to 399 switch to RGB(0, 39, 180) only while PlanNo is under 50; from 50
                ' up they keep the data-coloured pen. Empty records switch in every case.
                If lngGroopNo > 0 And lngGroopNo < 400 Then
                    If basFanPlanning.L_W.PlanNo < 50 Then PenBorder = basZumen.CreatePen(0, longNumber, VB.RGB(0, 39, 180))
                Else
                    PenBorder = basZumen.CreatePen(0, longNumber, VB.RGB(0, 39, 180))
                End If
            End If
        End If


        ' The superseded data pen is deleted here. When no swap happened, the two handles are
        ' equal and that pen is kept for drawing.
        If PenBorder <> PenFromData Then basZumen.DeleteObject(PenFromData)
        OldPenBorder = basZumen.SelectObject(hdc, PenBorder)

        ' With the curve setting at 1, a cubic Bezier runs from start to end with both control
        ' points on the middle point. The curve bends toward that point without passing through
        ' it.
        If basFanPlanning.gIni.intDuctLineCurv = 1 Then

            '２点間にベジェ線の作図指定がある場合
            Points(0).X = basZumen.m2tX(lngValue1)
            Points(0).Y = basZumen.m2tY(lngValue2)
            Points(1).X = basZumen.m2tX(lngValue5)
            Points(1).Y = basZumen.m2tY(lngValue6)
            Points(2).X = basZumen.m2tX(lngValue5)
            Points(2).Y = basZumen.m2tY(lngValue6)
            Points(3).X = basZumen.m2tX(lngValue3)
            Points(3).Y = basZumen.m2tY(lngValue4)

            basZumen.PolyBezier(hdc, Points(0), 4)


        ElseIf lngGroopNo = 1000 Then
            ' Half-height of the filled band in device units. Despite its prefix it is an Integer,
            ' so the Floor results are stored as whole numbers.
            Dim dblKakudateWidth As Integer
            Dim hBrush As Integer
            Dim lngOldBrush As Integer


            dblKakudateWidth = Math.Floor((i / 2))
            If (i >= 20) Then
                dblKakudateWidth = Math.Floor((((i)) * (0.9)) / 2)
            End If

            ' The value in effect is Floor(i / gsngDuctRatioNew / 2), reduced to 80 percent when i
            ' is 20 or more.
            dblKakudateWidth = Math.Floor(((((i) / (basZumen.gsngDuctRatioNew)) / 2)))
            If (i >= 20) Then
                dblKakudateWidth = Math.Floor((((i) / (basZumen.gsngDuctRatioNew)) / 2) * (0.8))
            End If

            ' Corners run start-top, middle-top, middle-bottom, start-bottom, giving a band from
            ' the start point to the middle point, offset up and down by dblKakudateWidth. The end
            ' point is not used here.
            Points(0).X = basZumen.m2tX(lngValue1)
            Points(0).Y = basZumen.m2tY(lngValue2) - dblKakudateWidth

            Points(1).X = basZumen.m2tX(lngValue5)
            Points(1).Y = basZumen.m2tY(lngValue6) - dblKakudateWidth

            Points(2).X = basZumen.m2tX(lngValue5)
            Points(2).Y = basZumen.m2tY(lngValue6) + dblKakudateWidth

            Points(3).X = basZumen.m2tX(lngValue1)
            Points(3).Y = basZumen.m2tY(lngValue2) + dblKakudateWidth

            ' Colour modes 1 and 2 fill black, and mode 3 picks the fill by type code. Any other
            ' mode or unlisted code leaves hBrush at 0. The band's outline uses the coloured pen
            ' already selected.
            Select Case basZumen.gintDuctColorMode
                Case 1
                    hBrush = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
                Case 2
                    hBrush = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
                Case 3
                    Select Case lngValue7
                        Case 4, 13
                            hBrush = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
                        Case 22, 23
                            hBrush = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.DarkGoldenrod))
                        Case 5, 14
                            hBrush = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Blue))
                        Case 6, 15
                            hBrush = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Magenta))
                        Case 7, 16
                            hBrush = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.OliveDrab))
                        Case 8, 17
                            hBrush = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Cyan))
                        Case 9, 18
                            hBrush = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Green))
                        Case 10, 19
                            hBrush = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Orange))
                        Case 11, 20
                            hBrush = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Plum))
                        Case 12, 21
                            hBrush = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Orange))

                    End Select
            End Select
            ' The brush is selected only for this one Polygon call, then restored and deleted
            ' straight after.
            lngOldBrush = basZumen.SelectObject(hdc, hBrush)

            basZumen.Polygon(hdc, Points(0), 4)

            basZumen.SelectObject(hdc, lngOldBrush)
            basZumen.DeleteObject(hBrush)

        Else
            ' Default path: the coloured pen traces the same start, middle, end polyline as the
            ' underlay, so white shows only where the underlay is wider.
            Dim arTypes(3) As Byte

            Points(0).X = basZumen.m2tX(lngValue1)
            Points(0).Y = basZumen.m2tY(lngValue2)
            Points(1).X = basZumen.m2tX(lngValue5)
            Points(1).Y = basZumen.m2tY(lngValue6)
            Points(2).X = basZumen.m2tX(lngValue3)
            Points(2).Y = basZumen.m2tY(lngValue4)

            arTypes(0) = 6 ' 最初の点にカーソルを移動
            arTypes(1) = 2 ' 直線を描画(ベジェ線の時は第一制御点)
            arTypes(2) = 2 ' 直線を描画(ベジェ線の時は第二制御点)
            basZumen.PolyDraw(hdc, Points(0), arTypes(0), 3)

        End If
        ' hdc's original pen goes back in before the coloured pen is deleted, because GDI objects
        ' must not be deleted while selected into a device context.
        basZumen.SelectObject(hdc, OldPenBorder)
        basZumen.DeleteObject(PenBorder)
    End Sub


End Class
