' Draws the outline symbol of a main unit onto a GDI device context and records where its
' connectors sit. Field 2 of the comma-separated strStrings first sends some codes to
' DrawSymbolCirculator or DrawSymbolPAC. Otherwise the class fields lngValue5/lngValue7 (body
' size) and lngValue3/lngValue4 are scaled in place, a body rectangle centred on the origin is
' built, and each face's connector points are laid out from the Face codes in ConPointWork. Every
' shape is rotated by lngValue6 degrees about lngValue1/lngValue2 and painted, with an optional
' attached box, partition line and arrows chosen by lngValue8 and the flag checks. Connector
' positions are written into RAPointWork and zPointWork, the four scaled fields are restored, and
' DrawKigouBox is called last.
Partial Friend Class Zukei

    '主機外形描画
    Private Sub DrawSymbolMainUnit(ByVal hdc As Long)

        ' PLx(0) to PLx(3) are the body corners in the order top-left, top-right, bottom-right,
        ' bottom-left, with model Y growing upward; PLx(4) to PLx(7) hold the two candidate
        ' partition lines when lngValue8 is 100 or more.
        Dim PLx(50) As POINTAPI
        ' PL, PR, PU, PD and PC hold each face's connector points, which are later rotated in the
        ' units of lngValue1/lngValue2; the matching ...Z arrays hold the same points converted to
        ' screen coordinates. Indices run 0 to 10, so one face can place at most eleven
        ' connectors.
        Dim PL(10) As POINTAPI
        Dim PR(10) As POINTAPI
        Dim PU(10) As POINTAPI
        Dim PD(10) As POINTAPI
        Dim PC(10) As POINTAPI
        Dim PLZ(10) As POINTAPI
        Dim PUZ(10) As POINTAPI
        Dim PRZ(10) As POINTAPI
        Dim PDZ(10) As POINTAPI
        Dim PCZ(10) As POINTAPI
        ' PLK holds the four corners of an attached box or the two ends of the partition line.
        ' PLKZ holds an arrow's points at indices 0 to 4, and index 5 serves as MoveToEx's
        ' out-parameter.
        Dim PLK(50) As POINTAPI
        Dim PLKZ(50) As POINTAPI

        ' Kx and Ky are scratch storage for the polar radius and angle of each point during
        ' rotation. Every transform loop overwrites them, and their indices stop at 11, which
        ' bounds how many points one loop can rotate.
        Dim Kx(11) As Double
        Dim Ky(11) As Double

        Dim strName() As String = {}
        Dim AryCnt As Short

        Dim i As Integer
        Dim smlngValue5_bak As Integer
        Dim smlngValue7_bak As Integer
        Dim smlngValue3_bak As Integer
        Dim smlngValue4_bak As Integer

        Dim PCon As Short
        Dim sw_No_Kiki As Short
        Dim sw_KityouTen As Short
        Dim sw_AirRAC As Short

        Dim PSW_Ci_T As Short
        Dim PSW_LxZ_T As Short
        Dim PSW_LxZ_P As Short
        Dim PSW_LxZs_T As Short
        Dim PSW_Hit As Short
        Dim PSW_LxZ2() As Short
        Dim MainLngValue3_P As Long
        Dim MainLngValue8_P As Short

        Dim s As Integer
        Dim c As Integer
        Dim LoopMax As Integer
        Dim k As Short
        Dim x As Short
        Dim p As Short

        Dim hBrush As Long
        Dim hBrushOld As Long
        Dim hPenOld As Long
        Dim hPen As Long

        Dim Pitch_L As Single
        Dim Pitch_Ci As Single
        Dim Pitch_Cw As Single
        Dim Pitch_C As Single

        ' These flags start at zero, so only the matching field-2 code below can switch on a
        ' special variant.
        PCon = 0
        sw_No_Kiki = 0
        sw_KityouTen = 0
        sw_AirRAC = 0

        ' strStrings is split on commas into strName, and the returned count is kept in AryCnt.
        ' Field 2 selects the symbol variant, field 1 selects the colour, and field 7 is passed to
        ' GetKikiFlg_N for the flag checks.
        AryCnt = SplitStringByDelimiter(strStrings, strName, ",")

        If strStrings = "" Then
        Else
            ' Code 33 and codes 400 to 499 are drawn entirely by other routines and return here.
            ' No class field has been scaled at this point, so these paths need no restore.
            If CIntSafty(strName(2)) = 33 Then
                DrawSymbolCirculator(hdc)
                Exit Sub
            End If
            If CIntSafty(strName(2)) >= 400 And CIntSafty(strName(2)) < 500 Then
                DrawSymbolPAC(hdc)
                Exit Sub
            End If
        End If

        ' PCon enables the arrow drawn beside the attached box. It can only become nonzero for
        ' code 37, and then it takes whatever IsZiaTenCasse reports for field 7.
        If strStrings = "" Then
            PCon = 0
        ElseIf CIntSafty(strName(2)) = 37 Then
            PCon = IsZiaTenCasse(GetKikiFlg_N(strName(7)))
        Else
            PCon = 0
        End If

        ' sw_KityouTen, set only for code 13, enables the upward arrow drawn above the body near
        ' the end of this routine.
        If strStrings = "" Then
            sw_KityouTen = 0
        ElseIf CIntSafty(strName(2)) = 13 Then
            sw_KityouTen = IsKityou_Ten_New(GetKikiFlg_N(strName(7)))
        Else
            sw_KityouTen = 0
        End If

        ' sw_AirRAC is only assigned for code 72; in every other case it keeps the zero set at the
        ' top. When it is set, it changes the fill colour, suppresses the right-hand box and the
        ' partition line, and adds the leftward arrow.
        If strStrings = "" Then
            sw_KityouTen = 0
        ElseIf CIntSafty(strName(2)) = 72 Then
            sw_AirRAC = IsAirRAC(GetKikiFlg_N(strName(7)))
        Else
            sw_AirRAC = 0
        End If

        ' With an empty strStrings the check reads strHinban instead of field 7. When field 1 is
        ' "V" it reads field 7, and any other record counts as not matching. A result of 1 selects
        ' the light purple fill.
        If strStrings = "" Then
            sw_No_Kiki = IsSonota(GetKikiFlg_N(strHinban))
        ElseIf strName(1) = "V" Then
            sw_No_Kiki = IsSonota(GetKikiFlg_N(strName(7)))
        Else
            sw_No_Kiki = 0
        End If

        ' lngValue3, 4, 5 and 7 are multiplied in place below so the rest of the routine works in
        ' scaled sizes. These copies are written back just before DrawKigouBox, so every path
        ' after this point must reach that restore.
        smlngValue5_bak = lngValue5
        smlngValue7_bak = lngValue7
        smlngValue3_bak = lngValue3
        smlngValue4_bak = lngValue4

        ' A zero factor is replaced by 1 so the body does not collapse to a point. This write to
        ' sngValue9 is not undone afterwards.
        If sngValue9 = 0 Then sngValue9 = 1

        ' Worked example: lngValue5 = 100, sngValue9 = 1.5 and Scale_S = 2 give 100 × 1.5 = 150,
        ' then 150 × 2 = 300. Scale_S only enlarges; a value of 1 or less leaves the sizes as they
        ' are.
        lngValue5 = lngValue5 * sngValue9
        lngValue7 = lngValue7 * sngValue9

        If Scale_S > 1 Then
            lngValue5 = lngValue5 * Scale_S
            lngValue7 = lngValue7 * Scale_S
        End If

        ' The gap and box size use the same factors as the body, so attached shapes keep their
        ' proportions to it.
        lngValue3 = lngValue3 * sngValue9
        lngValue4 = lngValue4 * sngValue9

        If Scale_S > 1 Then
            lngValue3 = lngValue3 * Scale_S
            lngValue4 = lngValue4 * Scale_S
        End If


        ' For a width of 300 and a height of 200, the corners are (−150, 100), (150, 100), (150,
        ' −100) and (−150, −100).
        PLx(0).X = (0 - lngValue5) / 2
        PLx(0).Y = lngValue7 / 2

        PLx(1).X = lngValue5 / 2
        PLx(1).Y = lngValue7 / 2

        PLx(2).X = lngValue5 / 2
        PLx(2).Y = (0 - lngValue7) / 2

        PLx(3).X = (0 - lngValue5) / 2
        PLx(3).Y = (0 - lngValue7) / 2

        ' s is the last vertex index, and Polygon is always passed s + 1 points. c is the last
        ' index the transform loop converts. Both are set again before each later shape.
        s = 3
        c = 3
        PSW_Ci_T = 0

        ' A partition line inside the body is prepared only when lngValue8 is 100 or more,
        ' lngValue3 is positive and there is no box (lngValue4 = 0). PSW_Ci_T records that PLx(4)
        ' to PLx(7) were filled, so the transform loop covers them too.
        If lngValue8 >= 100 And lngValue3 > 0 And lngValue4 = 0 Then
            PSW_Ci_T = 1
            Pitch_Ci = 0

            ' Codes 100, 200, 300 and 400 put the line PLx(4)–PLx(5) lngValue3 in from the left,
            ' right, top and bottom edge. PLx(6)–PLx(7) is an alternative line one tenth of the
            ' width or height in from the same edge, used later if the first line lands on a
            ' corner.
            Select Case lngValue8
                Case 100
                    PLx(4).X = (0 - lngValue5) / 2 + lngValue3
                    PLx(4).Y = lngValue7 / 2

                    PLx(5).X = (0 - lngValue5) / 2 + lngValue3
                    PLx(5).Y = (0 - lngValue7) / 2

                    ' Example for code 100 with a width of 300 and lngValue3 = 30: PLx(4).X = −150
                    ' + 30 = −120, Pitch_Ci = 300 / 10 = 30, so PLx(6).X is also −120.
                    Pitch_Ci = (PLx(1).X - PLx(0).X) / 10

                    PLx(6).X = (0 - lngValue5) / 2 + Pitch_Ci
                    PLx(6).Y = lngValue7 / 2

                    PLx(7).X = (0 - lngValue5) / 2 + Pitch_Ci
                    PLx(7).Y = (0 - lngValue7) / 2

                    ' When both candidate lines fall exactly on the left edge, which needs a tenth
                    ' of the width to be at most 1, the alternative line moves to two tenths so it
                    ' is not drawn over the edge.
                    If PLx(4).X = PLx(6).X Then
                        If PLx(0).X = PLx(4).X Then
                            If Pitch_Ci <= 1 Then
                                PLx(6).X = (0 - lngValue5) / 2 + Pitch_Ci * 2
                                PLx(7).X = (0 - lngValue5) / 2 + Pitch_Ci * 2
                            End If
                        End If
                    End If

                Case 200
                    PLx(4).X = lngValue5 / 2 - lngValue3
                    PLx(4).Y = lngValue7 / 2

                    PLx(5).X = lngValue5 / 2 - lngValue3
                    PLx(5).Y = (0 - lngValue7) / 2

                    Pitch_Ci = (PLx(1).X - PLx(0).X) / 10

                    PLx(6).X = lngValue5 / 2 - Pitch_Ci
                    PLx(6).Y = lngValue7 / 2

                    PLx(7).X = lngValue5 / 2 - Pitch_Ci
                    PLx(7).Y = (0 - lngValue7) / 2

                    ' This is the same rule mirrored for the right edge, measured leftward from
                    ' PLx(1).
                    If PLx(4).X = PLx(6).X Then
                        If PLx(1).X = PLx(4).X Then
                            If Pitch_Ci <= 1 Then
                                PLx(6).X = lngValue5 / 2 - Pitch_Ci * 2
                                PLx(7).X = lngValue5 / 2 - Pitch_Ci * 2
                            End If
                        End If
                    End If

                Case 300
                    PLx(4).X = (0 - lngValue5) / 2
                    PLx(4).Y = lngValue7 / 2 - lngValue3

                    PLx(5).X = lngValue5 / 2
                    PLx(5).Y = lngValue7 / 2 - lngValue3

                    ' For the horizontal lines the pitch is a tenth of the height, PLx(0).Y −
                    ' PLx(3).Y, rather than of the width.
                    Pitch_Ci = (PLx(0).Y - PLx(3).Y) / 10

                    PLx(6).X = (0 - lngValue5) / 2
                    PLx(6).Y = lngValue7 / 2 - Pitch_Ci

                    PLx(7).X = lngValue5 / 2
                    PLx(7).Y = lngValue7 / 2 - Pitch_Ci

                    ' This is the same two-tenths rule for a line measured down from the top edge.
                    If PLx(4).Y = PLx(6).Y Then
                        If PLx(0).Y = PLx(4).Y Then
                            If Pitch_Ci <= 1 Then
                                PLx(6).Y = lngValue7 / 2 - Pitch_Ci * 2
                                PLx(7).Y = lngValue7 / 2 - Pitch_Ci * 2
                            End If
                        End If
                    End If

                Case 400
                    PLx(4).X = (0 - lngValue5) / 2
                    PLx(4).Y = (0 - lngValue7) / 2 + lngValue3

                    PLx(5).X = lngValue5 / 2
                    PLx(5).Y = (0 - lngValue7) / 2 + lngValue3

                    Pitch_Ci = (PLx(0).Y - PLx(3).Y) / 10

                    PLx(6).X = (0 - lngValue5) / 2
                    PLx(6).Y = (0 - lngValue7) / 2 + Pitch_Ci

                    PLx(7).X = lngValue5 / 2
                    PLx(7).Y = (0 - lngValue7) / 2 + Pitch_Ci

                    ' This is the same two-tenths rule for a line measured up from the bottom
                    ' edge.
                    If PLx(4).Y = PLx(6).Y Then
                        If PLx(3).Y = PLx(4).Y Then
                            If Pitch_Ci <= 1 Then
                                PLx(6).Y = (0 - lngValue7) / 2 + Pitch_Ci * 2
                                PLx(7).Y = (0 - lngValue7) / 2 + Pitch_Ci * 2
                            End If
                        End If
                    End If
            End Select

        End If

        ' A face uses one of two modes. If any ConPointWork entry has a Face of exactly "L", the
        ' intFaceCnt_L connectors are spaced evenly. Otherwise each "L" entry carries a position
        ' digit as its second byte.
        If intFaceCnt_L > 0 Then

            PSW_LxZ_T = 0

            For i = 0 To 20
                ' ConPointWork is read at indices 0 to 20 throughout this routine, in this search
                ' and in every placement and write-back loop.
                If AnsiLeftB(ConPointWork(i).Face, 1) = "L" And AnsiLenB(ConPointWork(i).Face) = 1 Then '244-15  2015.07.29 追加
                    PSW_LxZ_T = 1
                    Exit For
                End If
            Next i

            If PSW_LxZ_T = 1 Then
                ' Even spacing divides the height into intFaceCnt_L + 1 gaps and places points
                ' from the top down. For a height of 200 and three connectors, the pitch is 50 and
                ' the points sit at Y = 50, 0 and −50 on the left edge.
                Pitch_L = (PLx(0).Y - PLx(3).Y) / (intFaceCnt_L + 1)

                'intFaceCnt_L の数分	ループ
                For i = 0 To intFaceCnt_L - 1

                    '区画面の第１意匠点からプロット
                    PL(i).X = PLx(0).X
                    PL(i).Y = PLx(0).Y - Pitch_L * (i + 1)
                    PLZ(i).X = PL(i).X
                    PLZ(i).Y = PL(i).Y
                Next
            Else
                ' In digit mode the pitch is a tenth of the height, and the digit counts tenths
                ' down from the top-left corner. "L3" on a height of 200 gives 100 − 20 × 3 = 40.
                Pitch_L = (PLx(0).Y - PLx(3).Y) / 10

                ' PSW_LxZs_T resumes the search just after the last matched entry, so the i-th
                ' point comes from the i-th "L" entry in ConPointWork order. The write-back loop
                ' further down pairs points with entries in that same order.
                PSW_LxZs_T = 0
                'intFaceCnt_L の数分	ループ
                For i = 0 To intFaceCnt_L - 1

                    'コネクタの座標割り出し
                    For x = PSW_LxZs_T To 20
                        If AnsiLeftB(ConPointWork(x).Face, 1) = "L" Then
                            PSW_LxZ_P = CIntSafty(AnsiMidB(ConPointWork(x).Face, 2, 1))

                            PL(i).X = PLx(0).X

                            PL(i).Y = PLx(0).Y - (Pitch_L * PSW_LxZ_P)
                            ' When a tenth of the height is under one unit, neighbouring digits
                            ' can round to the same Y. The second point is then placed one unit
                            ' per digit down from the top instead.
                            If Pitch_L < 1 And i > 0 Then
                                If PL(i - 1).Y = PL(i).Y Then
                                    PL(i).Y = PLx(0).Y - (1.0 * PSW_LxZ_P)
                                End If
                            End If
                            ' A point below the bottom edge is pulled back onto it, so every
                            ' left-face connector stays on the body's side.
                            If PL(i).Y < PLx(3).Y Then PL(i).Y = PLx(3).Y
                            PLZ(i).X = PL(i).X
                            PLZ(i).Y = PL(i).Y

                            PSW_LxZs_T = x + 1

                            Exit For
                        End If
                    Next

                Next


            End If
        End If

        ' The top face follows the same two modes as the left face, along the top edge.
        If intFaceCnt_U > 0 Then

            PSW_LxZ_T = 0

            For i = 0 To 20
                If AnsiLeftB(ConPointWork(i).Face, 1) = "U" And AnsiLenB(ConPointWork(i).Face) = 1 Then '244-15  2015.07.29 追加
                    PSW_LxZ_T = 1
                    Exit For
                End If
            Next i

            If PSW_LxZ_T = 1 Then
                ' Even spacing runs from the left corner. When the body is wider than 1.5 times
                ' its height, every point shifts left by half a pitch. Example: width 300, height
                ' 100, two connectors gives a pitch of 100 and X = −50 and 50, shifted to −100 and
                ' 0.
                Pitch_L = (PLx(1).X - PLx(0).X) / (intFaceCnt_U + 1)

                'intFaceCnt_U の数分	ループ
                For i = 0 To intFaceCnt_U - 1

                    PU(i).X = PLx(0).X + Pitch_L * (i + 1)

                    If lngValue5 > lngValue7 * 1.5 Then
                        PU(i).X = PU(i).X - Pitch_L / 2
                    End If

                    PU(i).Y = PLx(0).Y
                    PUZ(i).X = PU(i).X
                    PUZ(i).Y = PU(i).Y
                Next
            Else
                Pitch_L = (PLx(1).X - PLx(0).X) / 10

                PSW_LxZs_T = 0
                'intFaceCnt_U の数分	ループ
                For i = 0 To intFaceCnt_U - 1

                    'コネクタの座標割り出し
                    For x = PSW_LxZs_T To 20
                        If AnsiLeftB(ConPointWork(x).Face, 1) = "U" Then
                            PSW_LxZ_P = CIntSafty(AnsiMidB(ConPointWork(x).Face, 2, 1))

                            ' In digit mode the digit counts tenths leftward from the top-right
                            ' corner, clamped at the left corner. "U2" on a width of 300 gives 150
                            ' − 30 × 2 = 90.
                            PU(i).X = PLx(1).X - (Pitch_L * PSW_LxZ_P)
                            PU(i).Y = PLx(1).Y
                            If PU(i).X < PLx(0).X Then PU(i).X = PLx(0).X
                            PUZ(i).X = PU(i).X
                            PUZ(i).Y = PU(i).Y

                            PSW_LxZs_T = x + 1

                            Exit For
                        End If
                    Next

                Next
            End If
        End If

        ' The right face uses the same two modes. Even spacing runs top-down on the right edge
        ' exactly as for the left face.
        If intFaceCnt_R > 0 Then

            PSW_LxZ_T = 0

            For i = 0 To 20
                If AnsiLeftB(ConPointWork(i).Face, 1) = "R" And AnsiLenB(ConPointWork(i).Face) = 1 Then '244-15  2015.07.29 追加
                    PSW_LxZ_T = 1
                    Exit For
                End If
            Next i

            If PSW_LxZ_T = 1 Then
                Pitch_L = (PLx(0).Y - PLx(3).Y) / (intFaceCnt_R + 1)

                'intFaceCnt_R の数分	ループ
                For i = 0 To intFaceCnt_R - 1

                    '区画面の第１意匠点からプロット
                    PR(i).X = PLx(1).X
                    PR(i).Y = PLx(0).Y - Pitch_L * (i + 1)
                    PRZ(i).X = PR(i).X
                    PRZ(i).Y = PR(i).Y
                Next
            Else
                Pitch_L = (PLx(0).Y - PLx(3).Y) / 10

                PSW_LxZs_T = 0
                'intFaceCnt_R の数分	ループ
                For i = 0 To intFaceCnt_R - 1

                    'コネクタの座標割り出し
                    For x = PSW_LxZs_T To 20
                        If AnsiLeftB(ConPointWork(x).Face, 1) = "R" Then
                            PSW_LxZ_P = CIntSafty(AnsiMidB(ConPointWork(x).Face, 2, 1))

                            PR(i).X = PLx(2).X
                            ' In digit mode the digit counts tenths upward from the bottom-right
                            ' corner, clamped at the top. "R4" on a height of 200 gives −100 + 20
                            ' × 4 = −20.
                            PR(i).Y = PLx(2).Y + (Pitch_L * PSW_LxZ_P)
                            If PR(i).Y > PLx(1).Y Then PR(i).Y = PLx(1).Y
                            PRZ(i).X = PR(i).X
                            PRZ(i).Y = PR(i).Y

                            PSW_LxZs_T = x + 1

                            Exit For
                        End If
                    Next

                Next


            End If
        End If

        ' The bottom face mirrors the top face, including the half-pitch shift for wide bodies.
        If intFaceCnt_D > 0 Then

            PSW_LxZ_T = 0

            For i = 0 To 20
                If AnsiLeftB(ConPointWork(i).Face, 1) = "D" And AnsiLenB(ConPointWork(i).Face) = 1 Then '244-15  2015.07.29 追加
                    PSW_LxZ_T = 1
                    Exit For
                End If
            Next i

            If PSW_LxZ_T = 1 Then
                Pitch_L = (PLx(1).X - PLx(0).X) / (intFaceCnt_D + 1)

                'intFaceCnt_D の数分	ループ
                For i = 0 To intFaceCnt_D - 1

                    PD(i).X = PLx(0).X + Pitch_L * (i + 1)
                    If lngValue5 > lngValue7 * 1.5 Then
                        PD(i).X = PD(i).X - Pitch_L / 2
                    End If
                    PD(i).Y = PLx(3).Y

                    PDZ(i).X = PD(i).X
                    PDZ(i).Y = PD(i).Y

                Next

            Else

                Pitch_L = (PLx(1).X - PLx(0).X) / 10

                PSW_LxZs_T = 0
                'intFaceCnt_D の数分	ループ
                For i = 0 To intFaceCnt_D - 1

                    'コネクタの座標割り出し
                    For x = PSW_LxZs_T To 20
                        If AnsiLeftB(ConPointWork(x).Face, 1) = "D" Then
                            PSW_LxZ_P = CIntSafty(AnsiMidB(ConPointWork(x).Face, 2, 1))

                            ' In digit mode the digit counts tenths rightward from the bottom-left
                            ' corner, clamped at the right corner. "D3" on a width of 300 gives
                            ' −150 + 30 × 3 = −60.
                            PD(i).X = PLx(3).X + (Pitch_L * PSW_LxZ_P)

                            PD(i).Y = PLx(3).Y
                            If PD(i).X > PLx(2).X Then PD(i).X = PLx(2).X
                            PDZ(i).X = PD(i).X
                            PDZ(i).Y = PD(i).Y

                            PSW_LxZs_T = x + 1

                            Exit For
                        End If
                    Next

                Next

            End If
        End If

        ' Centre connectors always use digit mode. Digits 1 to 9 form a 3 × 3 grid at the quarter
        ' points of the body, numbered in rows from the top and, within a row, from right to left.
        If intFaceCnt_C > 0 Then

            PSW_LxZ_T = 0

            For i = 0 To 20
                If AnsiLeftB(ConPointWork(i).Face, 1) = "C" And AnsiLenB(ConPointWork(i).Face) = 1 Then '244-15  2015.07.29 追加
                    PSW_LxZ_T = 1
                    Exit For
                End If
            Next i

            Pitch_Cw = (PLx(1).X - PLx(0).X) / 4

            Pitch_C = (PLx(0).Y - PLx(3).Y) / 4

            PSW_LxZs_T = 0

            'intFaceCnt_C の数分	ループ
            For i = 0 To intFaceCnt_C - 1

                'コネクタの座標割り出し
                For x = PSW_LxZs_T To 20
                    If AnsiLeftB(ConPointWork(x).Face, 1) = "C" Then
                        PSW_LxZ_P = CIntSafty(AnsiMidB(ConPointWork(x).Face, 2, 1))

                        ' Example: width 300, height 200, "C5" gives Pitch_Cw = 75 and Pitch_C =
                        ' 50, so X = 150 − 150 = 0 and Y = 100 − 100 = 0, the centre. A digit
                        ' outside 1 to 9 matches no case and leaves the freshly zeroed point at
                        ' the origin, which is also the centre.
                        Select Case PSW_LxZ_P
                            Case 1, 4, 7
                                PC(i).X = PLx(1).X - Pitch_Cw
                            Case 2, 5, 8
                                PC(i).X = PLx(1).X - Pitch_Cw * 2
                            Case 3, 6, 9
                                PC(i).X = PLx(1).X - Pitch_Cw * 3
                        End Select

                        Select Case PSW_LxZ_P
                            Case 1, 2, 3
                                PC(i).Y = PLx(0).Y - Pitch_C
                            Case 4, 5, 6
                                PC(i).Y = PLx(0).Y - Pitch_C * 2
                            Case 7, 8, 9
                                PC(i).Y = PLx(0).Y - Pitch_C * 3
                        End Select

                        If PC(i).X > PLx(2).X Then PC(i).X = PLx(2).X
                        PCZ(i).X = PC(i).X
                        PCZ(i).Y = PC(i).Y

                        PSW_LxZs_T = x + 1

                        Exit For
                    End If
                Next

            Next

        End If

        ' When a partition line was prepared, the loop also converts PLx(4) to PLx(7). The
        ' partition-line branch later reads them already in screen coordinates.
        If PSW_Ci_T = 1 Then LoopMax = c + 4 Else LoopMax = c

        '表面座標系の座標に変換
        For i = 0 To LoopMax
            ' Each point is scaled by m2tW/m2tH, turned into polar form (radius Kx, angle from
            ' Atn2 of Y and X), rotated by lngValue6 degrees and placed around m2tX(lngValue1),
            ' m2tY(lngValue2). Y is subtracted, so a positive model Y gives a smaller device Y.
            ' Example: radius 10, angle 0 and lngValue6 = 90 give cos = 0 and sin = 1, so the
            ' point lands 10 units above the centre.
            PLx(i).X = m2tW(PLx(i).X)
            PLx(i).Y = m2tH(PLx(i).Y)
            Kx(i) = Math.Sqrt(PLx(i).X ^ 2 + PLx(i).Y ^ 2)
            Ky(i) = Atn2(CDblSafty(PLx(i).Y), CDblSafty(PLx(i).X))

            PLx(i).X = m2tX(lngValue1) + Kx(i) * Math.Cos(Ky(i) + lngValue6 * 3.141592 / 180)
            PLx(i).Y = m2tY(lngValue2) - Kx(i) * Math.Sin(Ky(i) + lngValue6 * 3.141592 / 180)
        Next

        ' Pen style 0 is a solid line. Each pen and brush is selected, used, and then deselected
        ' by restoring the previous object before DeleteObject, so no GDI object is deleted while
        ' still selected into the device context.
        hPen = CreatePen(0, 1, ColorTranslator.ToOle(Color.Black))
        hPenOld = SelectObject(hdc, hPen)

        'ポリゴンの色を決定
        If AryCnt = 1 Then
            If sw_No_Kiki = 1 Then
                hBrush = CreateSolidBrush(RGB(204, 153, 255))  '明るい紫
            Else
                '将来専用機の色を追加するためのプログラム
                hBrush = CreateSolidBrush(ColorTranslator.ToOle(Color.Lime)) '緑
            End If
        Else
            If strName(1) = "J" Then    '244-15  2015.07.29 追加
                hBrush = CreateSolidBrush(RGB(139, 255, 255)) '水色
            ElseIf strName(1) = "D2" Then
                hBrush = CreateSolidBrush(ColorTranslator.ToOle(Color.Cyan)) '水色
            ElseIf sw_AirRAC = 1 Then
                hBrush = CreateSolidBrush(RGB(255, 200, 150))
            ElseIf strName(1) = "V" Or strName(1) = "v" Then    'MSSから取り込んだ場合(無くても良いはず)
                If sw_No_Kiki = 1 Then
                    hBrush = CreateSolidBrush(RGB(204, 153, 255))  '明るい紫
                Else
                    hBrush = CreateSolidBrush(ColorTranslator.ToOle(Color.LightGreen)) 'あさぎ
                End If
            Else
                hBrush = CreateSolidBrush(ColorTranslator.ToOle(Color.Cyan)) 'シアン
            End If
        End If

        'ポリゴンを塗る
        hBrushOld = SelectObject(hdc, hBrush)
        ' When gintPointDrawSw is 1, nothing is painted and only the flag is printed to the debug
        ' output. The geometry and connector positions are still computed and stored.
        If gintPointDrawSw = 1 Then
            Debug.Print(gintPointDrawSw)
        Else
            ' Polygon is given PLx(0) as the start of the run with s + 1 = 4 points, so only the
            ' corners outline the body and any partition points after index 3 are left out.
            Polygon(hdc, PLx(0), s + 1)
        End If
        SelectObject(hdc, hBrushOld)
        DeleteObject(hBrush)

        SelectObject(hdc, hPenOld)
        DeleteObject(hPen)


        ' With a box size in lngValue4 and a placement code in lngValue8, a square of side
        ' lngValue4 is built a gap of lngValue3 outside the body. Codes 1 to 4 centre it on the
        ' left, right, top or bottom. Codes 10/11 and 21/20 put it left or right, aligned to the
        ' top/bottom; 31/30 and 40/41 put it above or below, aligned left/right. Any other code
        ' leaves all four points at the origin.
        If lngValue8 > 0 And lngValue4 > 0 Then

            Select Case lngValue8
                Case 1
                    ' Example for code 1 with a width of 300, lngValue3 = 20 and lngValue4 = 40: X
                    ' runs from −150 − 60 = −210 to −170, and Y from 20 to −20.
                    PLK(0).X = (0 - lngValue5) / 2 - (lngValue3 + lngValue4)
                    PLK(0).Y = lngValue4 / 2

                    PLK(1).X = (0 - lngValue5) / 2 - lngValue3
                    PLK(1).Y = lngValue4 / 2

                    PLK(2).X = (0 - lngValue5) / 2 - lngValue3
                    PLK(2).Y = (0 - lngValue4) / 2

                    PLK(3).X = (0 - lngValue5) / 2 - (lngValue3 + lngValue4)
                    PLK(3).Y = (0 - lngValue4) / 2

                Case 2
                    PLK(0).X = lngValue5 / 2 + lngValue3
                    PLK(0).Y = lngValue4 / 2

                    PLK(1).X = lngValue5 / 2 + lngValue3 + lngValue4
                    PLK(1).Y = lngValue4 / 2

                    PLK(2).X = lngValue5 / 2 + lngValue3 + lngValue4
                    PLK(2).Y = (0 - lngValue4) / 2

                    PLK(3).X = lngValue5 / 2 + lngValue3
                    PLK(3).Y = (0 - lngValue4) / 2
                Case 3
                    PLK(0).X = (0 - lngValue4) / 2
                    PLK(0).Y = lngValue7 / 2 + lngValue3 + lngValue4

                    PLK(1).X = lngValue4 / 2
                    PLK(1).Y = lngValue7 / 2 + lngValue3 + lngValue4

                    PLK(2).X = lngValue4 / 2
                    PLK(2).Y = lngValue7 / 2 + lngValue3

                    PLK(3).X = (0 - lngValue4) / 2
                    PLK(3).Y = lngValue7 / 2 + lngValue3
                Case 4
                    PLK(0).X = (0 - lngValue4) / 2
                    PLK(0).Y = (0 - lngValue7) / 2 - (lngValue3 + lngValue4)

                    PLK(1).X = lngValue4 / 2
                    PLK(1).Y = (0 - lngValue7) / 2 - (lngValue3 + lngValue4)

                    PLK(2).X = lngValue4 / 2
                    PLK(2).Y = (0 - lngValue7) / 2 - lngValue3

                    PLK(3).X = (0 - lngValue4) / 2
                    PLK(3).Y = (0 - lngValue7) / 2 - lngValue3

                    '244-15 2015.08.21 START 4面4方向に伴うLxK追加
                Case 10
                    PLK(0).X = (0 - lngValue5) / 2 - (lngValue3 + lngValue4)
                    PLK(0).Y = lngValue7 / 2

                    PLK(1).X = (0 - lngValue5) / 2 - lngValue3
                    PLK(1).Y = lngValue7 / 2

                    PLK(2).X = (0 - lngValue5) / 2 - lngValue3
                    PLK(2).Y = lngValue7 / 2 - lngValue4

                    PLK(3).X = (0 - lngValue5) / 2 - (lngValue3 + lngValue4)
                    PLK(3).Y = lngValue7 / 2 - lngValue4

                Case 11
                    PLK(0).X = (0 - lngValue5) / 2 - (lngValue3 + lngValue4)
                    PLK(0).Y = (0 - lngValue7) / 2 + lngValue4

                    PLK(1).X = (0 - lngValue5) / 2 - lngValue3
                    PLK(1).Y = (0 - lngValue7) / 2 + lngValue4

                    PLK(2).X = (0 - lngValue5) / 2 - lngValue3
                    PLK(2).Y = (0 - lngValue7) / 2

                    PLK(3).X = (0 - lngValue5) / 2 - (lngValue3 + lngValue4)
                    PLK(3).Y = (0 - lngValue7) / 2

                Case 20
                    PLK(0).X = lngValue5 / 2 + lngValue3
                    PLK(0).Y = (0 - lngValue7) / 2 + lngValue4

                    PLK(1).X = lngValue5 / 2 + lngValue3 + lngValue4
                    PLK(1).Y = (0 - lngValue7) / 2 + lngValue4

                    PLK(2).X = lngValue5 / 2 + lngValue3 + lngValue4
                    PLK(2).Y = (0 - lngValue7) / 2

                    PLK(3).X = lngValue5 / 2 + lngValue3
                    PLK(3).Y = (0 - lngValue7) / 2

                Case 21
                    PLK(0).X = lngValue5 / 2 + lngValue3
                    PLK(0).Y = lngValue7 / 2

                    PLK(1).X = lngValue5 / 2 + lngValue3 + lngValue4
                    PLK(1).Y = lngValue7 / 2

                    PLK(2).X = lngValue5 / 2 + lngValue3 + lngValue4
                    PLK(2).Y = lngValue7 / 2 - lngValue4

                    PLK(3).X = lngValue5 / 2 + lngValue3
                    PLK(3).Y = lngValue7 / 2 - lngValue4

                Case 30
                    PLK(0).X = lngValue5 / 2 - lngValue4
                    PLK(0).Y = lngValue7 / 2 + lngValue3 + lngValue4

                    PLK(1).X = lngValue5 / 2
                    PLK(1).Y = lngValue7 / 2 + lngValue3 + lngValue4

                    PLK(2).X = lngValue5 / 2
                    PLK(2).Y = lngValue7 / 2 + lngValue3

                    PLK(3).X = lngValue5 / 2 - lngValue4
                    PLK(3).Y = lngValue7 / 2 + lngValue3

                Case 31
                    PLK(0).X = (0 - lngValue5) / 2
                    PLK(0).Y = lngValue7 / 2 + lngValue3 + lngValue4

                    PLK(1).X = (0 - lngValue5) / 2 + lngValue4
                    PLK(1).Y = lngValue7 / 2 + lngValue3 + lngValue4

                    PLK(2).X = (0 - lngValue5) / 2 + lngValue4
                    PLK(2).Y = lngValue7 / 2 + lngValue3

                    PLK(3).X = (0 - lngValue5) / 2
                    PLK(3).Y = lngValue7 / 2 + lngValue3

                Case 40
                    PLK(0).X = (0 - lngValue5) / 2
                    PLK(0).Y = (0 - lngValue7) / 2 - (lngValue3 + lngValue4)

                    PLK(1).X = (0 - lngValue5) / 2 + lngValue4
                    PLK(1).Y = (0 - lngValue7) / 2 - (lngValue3 + lngValue4)

                    PLK(2).X = (0 - lngValue5) / 2 + lngValue4
                    PLK(2).Y = (0 - lngValue7) / 2 - lngValue3

                    PLK(3).X = (0 - lngValue5) / 2
                    PLK(3).Y = (0 - lngValue7) / 2 - lngValue3

                Case 41
                    PLK(0).X = lngValue5 / 2 - lngValue4
                    PLK(0).Y = (0 - lngValue7) / 2 - (lngValue3 + lngValue4)

                    PLK(1).X = lngValue5 / 2
                    PLK(1).Y = (0 - lngValue7) / 2 - (lngValue3 + lngValue4)

                    PLK(2).X = lngValue5 / 2
                    PLK(2).Y = (0 - lngValue7) / 2 - lngValue3

                    PLK(3).X = lngValue5 / 2 - lngValue4
                    PLK(3).Y = (0 - lngValue7) / 2 - lngValue3

            End Select

            ' The box always has four corners, so both limits are reset to 3 whatever the
            ' partition setup left in them.
            s = 3
            c = 3

            '表面座標系の座標に変換
            For i = 0 To c
                PLK(i).X = m2tW(PLK(i).X)
                PLK(i).Y = m2tH(PLK(i).Y)
                Kx(i) = Math.Sqrt(PLK(i).X ^ 2 + PLK(i).Y ^ 2)
                Ky(i) = Atn2(CDblSafty(PLK(i).Y), CDblSafty(PLK(i).X))

                PLK(i).X = m2tX(lngValue1) + Kx(i) * Math.Cos(Ky(i) + lngValue6 * 3.141592 / 180)
                PLK(i).Y = m2tY(lngValue2) - Kx(i) * Math.Sin(Ky(i) + lngValue6 * 3.141592 / 180)
            Next

            ' The box is outlined with a dotted pen and filled white, which sets it apart from the
            ' solid, coloured body.
            hPen = CreatePen(PS_DOT, 1, ColorTranslator.ToOle(Color.Black))    '点線
            hPenOld = SelectObject(hdc, hPen)

            'ポリゴンの色を決定
            hBrush = CreateSolidBrush(ColorTranslator.ToOle(Color.White))   '白
            hBrushOld = SelectObject(hdc, hBrush)
            If gintPointDrawSw = 1 Then
                Debug.Print(gintPointDrawSw)
            Else
                Polygon(hdc, PLK(0), s + 1)
            End If
            SelectObject(hdc, hBrushOld)
            DeleteObject(hBrush)
            SelectObject(hdc, hPenOld)
            DeleteObject(hPen)

            ' A negative gap makes the box overlap the body. The body is then repainted with its
            ' solid outline and fill so it lies on top of the box.
            If lngValue3 < 0 Then
                hPen = CreatePen(0, 1, ColorTranslator.ToOle(Color.Black))
                hPenOld = SelectObject(hdc, hPen)

                'ポリゴンの色を決定
                If AryCnt = 1 Then
                    If sw_No_Kiki = 1 Then
                        hBrush = CreateSolidBrush(RGB(204, 153, 255))  '明るい紫
                    Else
                        hBrush = CreateSolidBrush(ColorTranslator.ToOle(Color.Lime)) '緑
                    End If
                Else
                    If strName(1) = "J" Then    '244-15  2015.07.29 追加
                        hBrush = CreateSolidBrush(RGB(139, 255, 255)) '水色
                    ElseIf strName(1) = "D2" Then
                        hBrush = CreateSolidBrush(ColorTranslator.ToOle(Color.Cyan)) '水色
                    ElseIf sw_AirRAC = 1 Then
                        hBrush = CreateSolidBrush(RGB(255, 200, 150))
                    ElseIf strName(1) = "V" Or strName(1) = "v" Then    'MSSから取り込んだ場合(無くても良いはず)
                        If sw_No_Kiki = 1 Then
                            hBrush = CreateSolidBrush(RGB(204, 153, 255))  '明るい紫
                        Else
                            hBrush = CreateSolidBrush(ColorTranslator.ToOle(Color.LightGreen)) 'あさぎ
                        End If
                    Else
                        hBrush = CreateSolidBrush(ColorTranslator.ToOle(Color.Cyan)) 'シアン
                    End If
                End If

                'ポリゴンを塗る
                hBrushOld = SelectObject(hdc, hBrush)
                If gintPointDrawSw = 1 Then
                    Debug.Print(gintPointDrawSw)
                Else
                    ' The body corners in PLx are still in screen coordinates from the first
                    ' transform, so they are reused as they are.
                    Polygon(hdc, PLx(0), s + 1)
                End If
                SelectObject(hdc, hBrushOld)
                DeleteObject(hBrush)

                SelectObject(hdc, hPenOld)
                DeleteObject(hPen)


            End If

            ' For PCon, an arrow is drawn on the side opposite the box. Its tip sits half the gap
            ' (lngValue3 / 2) from the body edge, its shaft is half the box size (lngValue4 / 2)
            ' long, and the head points back at the body.
            If PCon = 1 Then
                Dim intPenW As Integer
                Dim LPx As Short
                Dim lngHalfW As Long
                Dim lngArrowGap As Long
                Dim intDpiRate As Integer
                Dim lngArrowLen As Long
                Dim lngLX As Long
                Dim lngUX As Long
                Dim lngRX As Long
                Dim lngDX As Long
                Dim lngLY As Long
                Dim lngUY As Long
                Dim lngRY As Long
                Dim lngDY As Long

                LPx = 1
                lngArrowLen = lngValue4 / 2
                lngArrowGap = lngValue3 / 2
                lngHalfW = lngValue5 / 2
                lngLX = (0 - lngValue5) / 2
                lngLY = 0
                lngUX = 0
                lngUY = lngValue7 / 2
                lngRX = lngValue5 / 2
                lngRY = 0
                lngDX = 0
                lngDY = (0 - lngValue7) / 2
                ' The device-capability value for index 88 is divided by 96 and stored as an
                ' Integer, and the pen width is 2.25 times that. A value of 96 gives a rate of 1
                ' and a pen width of 2 after Integer rounding.
                intDpiRate = GetDeviceCaps(hdc, 88) / 96
                intPenW = 2.25 * (1.0 * intDpiRate)
                lngArrowGap = lngValue3 / 2

                ' Box codes map to the opposite side: a box on the left (1, 10, 11) puts the arrow
                ' on the right, and so on. Example: code 1, width 300, lngValue3 = 20, lngValue4 =
                ' 40 gives the tip at X = 160, the tail at 180, and head corners at X = 166, Y =
                ' ±6.
                Select Case lngValue8
                    Case 1, 10, 11
                        PLKZ(0).X = lngRX + lngArrowGap
                        PLKZ(0).Y = lngRY
                        PLKZ(1).X = lngRX + lngArrowGap + lngArrowLen
                        PLKZ(1).Y = PLKZ(0).Y
                        PLKZ(2).X = PLKZ(0).X
                        PLKZ(2).Y = PLKZ(0).Y
                        PLKZ(3).X = PLKZ(0).X + lngArrowLen * 0.3
                        PLKZ(3).Y = PLKZ(1).Y - lngArrowLen * 0.3
                        PLKZ(4).X = PLKZ(0).X + lngArrowLen * 0.3
                        PLKZ(4).Y = PLKZ(1).Y + lngArrowLen * 0.3
                    Case 2, 20, 21
                        PLKZ(0).X = lngLX - lngArrowGap
                        PLKZ(0).Y = lngLY
                        PLKZ(1).X = lngLX - lngArrowGap - lngArrowLen
                        PLKZ(1).Y = PLKZ(0).Y
                        PLKZ(2).X = PLKZ(0).X
                        PLKZ(2).Y = PLKZ(0).Y
                        PLKZ(3).X = PLKZ(0).X - lngArrowLen * 0.3
                        PLKZ(3).Y = PLKZ(1).Y - lngArrowLen * 0.3
                        PLKZ(4).X = PLKZ(0).X - lngArrowLen * 0.3
                        PLKZ(4).Y = PLKZ(1).Y + lngArrowLen * 0.3
                    Case 3, 30, 31
                        PLKZ(0).X = lngDX
                        PLKZ(0).Y = lngDY - lngArrowGap
                        PLKZ(1).X = PLKZ(0).X
                        PLKZ(1).Y = lngDY - lngArrowGap - lngArrowLen
                        PLKZ(2).X = PLKZ(0).X
                        PLKZ(2).Y = PLKZ(0).Y
                        PLKZ(3).X = PLKZ(1).X + lngArrowLen * 0.3
                        PLKZ(3).Y = PLKZ(0).Y - lngArrowLen * 0.3
                        PLKZ(4).X = PLKZ(1).X - lngArrowLen * 0.3
                        PLKZ(4).Y = PLKZ(0).Y - lngArrowLen * 0.3
                    Case 4, 40, 41
                        PLKZ(0).X = lngUX
                        PLKZ(0).Y = lngUY + lngArrowGap
                        PLKZ(1).X = PLKZ(0).X
                        PLKZ(1).Y = lngUY + lngArrowGap + lngArrowLen
                        PLKZ(2).X = PLKZ(0).X
                        PLKZ(2).Y = PLKZ(0).Y
                        PLKZ(3).X = PLKZ(1).X + lngArrowLen * 0.3
                        PLKZ(3).Y = PLKZ(0).Y + lngArrowLen * 0.3
                        PLKZ(4).X = PLKZ(1).X - lngArrowLen * 0.3
                        PLKZ(4).Y = PLKZ(0).Y + lngArrowLen * 0.3
                End Select

                '表面座標系の座標に変換
                For i = 0 To 4
                    PLKZ(i).X = m2tW(PLKZ(i).X)
                    PLKZ(i).Y = m2tH(PLKZ(i).Y)
                    Kx(i) = Math.Sqrt(PLKZ(i).X ^ 2 + PLKZ(i).Y ^ 2)
                    Ky(i) = Atn2(CDblSafty(PLKZ(i).Y), CDblSafty(PLKZ(i).X))

                    PLKZ(i).X = m2tX(lngValue1) + Kx(i) * Math.Cos(Ky(i) + lngValue6 * 3.141592 / 180)
                    PLKZ(i).Y = m2tY(lngValue2) - Kx(i) * Math.Sin(Ky(i) + lngValue6 * 3.141592 / 180)
                Next

                hPen = CreatePen(0, intPenW, ColorTranslator.ToOle(Color.Black))
                hPenOld = SelectObject(hdc, hPen)
                ' The shaft runs from the tip PLKZ(0) to the tail PLKZ(1) with the wide pen.
                ' PLKZ(5) only receives the previous current position and is not an arrow point.
                MoveToEx(hdc, PLKZ(0).X, PLKZ(0).Y, PLKZ(5))
                LineTo(hdc, PLKZ(1).X, PLKZ(1).Y)
                SelectObject(hdc, hPenOld)
                DeleteObject(hPen)

                hPen = CreatePen(0, 1, ColorTranslator.ToOle(Color.Black))
                hPenOld = SelectObject(hdc, hPen)
                hBrush = CreateSolidBrush(ColorTranslator.ToOle(Color.Black))
                hBrushOld = SelectObject(hdc, hBrush)
                ' The head is the three points starting at PLKZ(2), a copy of the tip, filled
                ' black with a thin pen.
                Polygon(hdc, PLKZ(2), 3)

                SelectObject(hdc, hBrushOld)
                DeleteObject(hBrush)

                SelectObject(hdc, hPenOld)
                DeleteObject(hPen)

            End If
        Else
            ' With no box code set and the air flag off, one of two shapes follows. If both sizes
            ' are positive, a rectangle lngValue3 deep and lngValue4 tall is attached flush to the
            ' right edge and centred vertically; otherwise the partition line is drawn.
            If sw_AirRAC <> 1 Then
                If lngValue3 > 0 And lngValue4 > 0 Then
                    ' Example: width 300, lngValue3 = 30, lngValue4 = 40 gives X from 150 to 180
                    ' and Y from 20 to −20.
                    PLK(0).X = (lngValue5) / 2
                    PLK(0).Y = lngValue4 / 2

                    PLK(1).X = (lngValue5) / 2 + lngValue3
                    PLK(1).Y = lngValue4 / 2

                    PLK(2).X = (lngValue5) / 2 + lngValue3
                    PLK(2).Y = (0 - lngValue4) / 2

                    PLK(3).X = (lngValue5) / 2
                    PLK(3).Y = (0 - lngValue4) / 2

                    s = 3
                    c = 3

                    '表面座標系の座標に変換
                    For i = 0 To c
                        PLK(i).X = m2tW(PLK(i).X)
                        PLK(i).Y = m2tH(PLK(i).Y)
                        Kx(i) = Math.Sqrt(PLK(i).X ^ 2 + PLK(i).Y ^ 2)
                        Ky(i) = Atn2(CDblSafty(PLK(i).Y), CDblSafty(PLK(i).X))

                        PLK(i).X = m2tX(lngValue1) + Kx(i) * Math.Cos(Ky(i) + lngValue6 * 3.141592 / 180)
                        PLK(i).Y = m2tY(lngValue2) - Kx(i) * Math.Sin(Ky(i) + lngValue6 * 3.141592 / 180)
                    Next

                    hPen = CreatePen(0, 1, ColorTranslator.ToOle(Color.Black))
                    hPenOld = SelectObject(hdc, hPen)

                    'ポリゴンの色を決定
                    If AryCnt = 1 Then
                        hBrush = CreateSolidBrush(ColorTranslator.ToOle(Color.Cyan))
                    ElseIf strName(1) = "V" Or strName(1) = "v" Then
                        hBrush = CreateSolidBrush(ColorTranslator.ToOle(Color.LightGreen)) 'あさぎ
                    Else
                        hBrush = CreateSolidBrush(ColorTranslator.ToOle(Color.Cyan)) 'シアン
                    End If


                    'ポリゴンを塗る
                    hBrushOld = SelectObject(hdc, hBrush)

                    If gintPointDrawSw = 1 Then
                        Debug.Print(gintPointDrawSw)
                    Else
                        Polygon(hdc, PLK(0), s + 1)
                    End If
                    SelectObject(hdc, hBrushOld)
                    DeleteObject(hBrush)
                    SelectObject(hdc, hPenOld)
                    DeleteObject(hPen)

                ElseIf lngValue8 >= 100 And lngValue3 > 0 And lngValue4 = 0 Then
                    MainLngValue3_P = lngValue3
                    MainLngValue8_P = 0
                    ' PLK(0) and PLK(1) take the offset line's ends. The loop compares PLK(0) to
                    ' PLK(c), with c still 3, against the four body corners, and any exact match
                    ' switches to the tenth-pitch line PLx(6)–PLx(7).
                    PLK(0).X = PLx(4).X
                    PLK(0).Y = PLx(4).Y

                    PLK(1).X = PLx(5).X
                    PLK(1).Y = PLx(5).Y

                    PSW_Hit = 0

                    ReDim PSW_LxZ2(3)
                    k = 0

                    For i = 0 To c
                        For k = 0 To 3

                            If (PLK(i).X = PLx(k).X And PLK(i).Y = PLx(k).Y) Then
                                PSW_Hit = 1
                                PSW_LxZ2(k) = 1
                            End If
                        Next k
                    Next i
                    If PSW_Hit = 1 Then
                        PLK(0).X = PLx(6).X
                        PLK(0).Y = PLx(6).Y

                        PLK(1).X = PLx(7).X
                        PLK(1).Y = PLx(7).Y
                    End If


                    ' Polygon is given only the two line ends, so it outputs just the segment
                    ' between them, drawn with the solid black pen.
                    s = 1
                    c = 1

                    hPen = CreatePen(0, 1, ColorTranslator.ToOle(Color.Black))
                    hPenOld = SelectObject(hdc, hPen)

                    'ポリゴンを塗る
                    If gintPointDrawSw = 1 Then
                    Else
                        Polygon(hdc, PLK(0), s + 1)
                    End If
                    SelectObject(hdc, hPenOld)
                    DeleteObject(hPen)
                    lngValue3 = MainLngValue3_P
                End If
            End If

        End If

        ' For sw_KityouTen, an arrow is drawn above the top edge pointing away from the body. The
        ' gap is width / 10 and the length is width / 2; the tip is at the far end, with the head
        ' base 0.7 of the length from the tail. Example: width 300, height 200 gives tail Y 130,
        ' tip Y 280, head corners at Y 235, X ±45.
        If sw_KityouTen = 1 Then
            Dim intPenW As Integer
            Dim LPx As Short
            Dim lngHalfW As Long
            Dim lngArrowGap As Long
            Dim intDpiRate As Integer
            Dim lngArrowLen As Long
            Dim lngLX As Long
            Dim lngUX As Long
            Dim lngRX As Long
            Dim lngDX As Long
            Dim lngLY As Long
            Dim lngUY As Long
            Dim lngRY As Long
            Dim lngDY As Long

            LPx = 1
            lngArrowLen = lngValue5 / 2
            lngArrowGap = lngValue5 / 10
            lngHalfW = lngValue5 / 2
            lngLX = (0 - lngValue5) / 2
            lngLY = 0
            lngUX = 0
            lngUY = lngValue7 / 2
            lngRX = lngValue5 / 2
            lngRY = 0
            lngDX = 0
            lngDY = (0 - lngValue7) / 2
            intDpiRate = GetDeviceCaps(hdc, 88) / 96
            intPenW = 2.25 * (1.0 * intDpiRate)
            lngArrowGap = lngValue5 / 10

            PLKZ(0).X = lngUX
            PLKZ(0).Y = lngUY + lngArrowGap
            PLKZ(1).X = PLKZ(0).X
            PLKZ(1).Y = lngUY + lngArrowGap + lngArrowLen
            PLKZ(2).X = PLKZ(1).X
            PLKZ(2).Y = PLKZ(1).Y
            PLKZ(3).X = PLKZ(1).X + lngArrowLen * 0.3
            PLKZ(3).Y = PLKZ(0).Y + lngArrowLen * 0.7
            PLKZ(4).X = PLKZ(1).X - lngArrowLen * 0.3
            PLKZ(4).Y = PLKZ(0).Y + lngArrowLen * 0.7

            '表面座標系の座標に変換
            For i = 0 To 4
                PLKZ(i).X = m2tW(PLKZ(i).X)
                PLKZ(i).Y = m2tH(PLKZ(i).Y)
                Kx(i) = Math.Sqrt(PLKZ(i).X ^ 2 + PLKZ(i).Y ^ 2)
                Ky(i) = Atn2(CDblSafty(PLKZ(i).Y), CDblSafty(PLKZ(i).X))

                PLKZ(i).X = m2tX(lngValue1) + Kx(i) * Math.Cos(Ky(i) + lngValue6 * 3.141592 / 180)
                PLKZ(i).Y = m2tY(lngValue2) - Kx(i) * Math.Sin(Ky(i) + lngValue6 * 3.141592 / 180)
            Next

            hPen = CreatePen(0, intPenW, ColorTranslator.ToOle(Color.Black))
            hPenOld = SelectObject(hdc, hPen)
            ' As in the box arrow, the shaft is drawn with the wide pen, and PLKZ(5) only receives
            ' the previous position.
            MoveToEx(hdc, PLKZ(0).X, PLKZ(0).Y, PLKZ(5))
            LineTo(hdc, PLKZ(1).X, PLKZ(1).Y)
            SelectObject(hdc, hPenOld)
            DeleteObject(hPen)

            hPen = CreatePen(0, 1, ColorTranslator.ToOle(Color.Black))
            hPenOld = SelectObject(hdc, hPen)
            hBrush = CreateSolidBrush(ColorTranslator.ToOle(Color.Black))
            hBrushOld = SelectObject(hdc, hBrush)
            ' The head is drawn from PLKZ(2) onward; PLKZ(2) equals the far tip here, so the head
            ' sits at the top.
            Polygon(hdc, PLKZ(2), 3)

            SelectObject(hdc, hBrushOld)
            DeleteObject(hBrush)

            SelectObject(hdc, hPenOld)
            DeleteObject(hPen)
        End If

        ' For the air flag, an arrow is drawn left of the body pointing away from it, with gap
        ' lngValue3 and length lngValue4. Example: width 300, lngValue3 = 20, lngValue4 = 40 gives
        ' tail X −170, tip X −210, head corners at X −198, Y ±12.
        If sw_AirRAC = 1 Then
            Dim intPenW As Integer
            Dim LPx As Short
            Dim lngHalfW As Long
            Dim lngArrowGap As Long
            Dim intDpiRate As Integer
            Dim lngArrowLen As Long
            Dim lngLX As Long
            Dim lngUX As Long
            Dim lngRX As Long
            Dim lngDX As Long
            Dim lngLY As Long
            Dim lngUY As Long
            Dim lngRY As Long
            Dim lngDY As Long

            LPx = 1
            lngArrowLen = lngValue4
            lngArrowGap = lngValue3
            lngHalfW = lngValue5 / 2
            lngLX = (0 - lngValue5) / 2
            lngLY = 0
            lngUX = 0
            lngUY = lngValue7 / 2
            lngRX = lngValue5 / 2
            lngRY = 0
            lngDX = 0
            lngDY = (0 - lngValue7) / 2
            intDpiRate = GetDeviceCaps(hdc, 88) / 96
            intPenW = 2.25 * (1.0 * intDpiRate)

            PLKZ(0).X = lngLX - lngArrowGap
            PLKZ(0).Y = lngLY
            PLKZ(1).X = lngLX - lngArrowGap - lngArrowLen
            PLKZ(1).Y = PLKZ(0).Y
            PLKZ(2).X = PLKZ(1).X
            PLKZ(2).Y = PLKZ(1).Y
            PLKZ(3).X = PLKZ(0).X - lngArrowLen * 0.7
            PLKZ(3).Y = PLKZ(1).Y - lngArrowLen * 0.3
            PLKZ(4).X = PLKZ(0).X - lngArrowLen * 0.7
            PLKZ(4).Y = PLKZ(1).Y + lngArrowLen * 0.3

            '表面座標系の座標に変換
            For i = 0 To 4
                PLKZ(i).X = m2tW(PLKZ(i).X)
                PLKZ(i).Y = m2tH(PLKZ(i).Y)
                Kx(i) = Math.Sqrt(PLKZ(i).X ^ 2 + PLKZ(i).Y ^ 2)
                Ky(i) = Atn2(CDblSafty(PLKZ(i).Y), CDblSafty(PLKZ(i).X))

                PLKZ(i).X = m2tX(lngValue1) + Kx(i) * Math.Cos(Ky(i) + lngValue6 * 3.141592 / 180)
                PLKZ(i).Y = m2tY(lngValue2) - Kx(i) * Math.Sin(Ky(i) + lngValue6 * 3.141592 / 180)
            Next

            hPen = CreatePen(0, intPenW, ColorTranslator.ToOle(Color.Black))
            hPenOld = SelectObject(hdc, hPen)
            MoveToEx(hdc, PLKZ(0).X, PLKZ(0).Y, PLKZ(5))
            LineTo(hdc, PLKZ(1).X, PLKZ(1).Y)
            SelectObject(hdc, hPenOld)
            DeleteObject(hPen)

            hPen = CreatePen(0, 1, ColorTranslator.ToOle(Color.Black))
            hPenOld = SelectObject(hdc, hPen)
            hBrush = CreateSolidBrush(ColorTranslator.ToOle(Color.Black))
            hBrushOld = SelectObject(hdc, hBrush)
            ' The head triangle starts at PLKZ(2), which is the far tip, so the arrow points left.
            Polygon(hdc, PLKZ(2), 3)

            SelectObject(hdc, hBrushOld)
            DeleteObject(hBrush)

            SelectObject(hdc, hPenOld)
            DeleteObject(hPen)
        End If

        ' Left-face connector points are rotated by lngValue6 about lngValue1/lngValue2 in those
        ' fields' own units, without the m2t conversions. These values feed RAPointWork.
        For i = 0 To intFaceCnt_L - 1
            Kx(i) = Math.Sqrt(PL(i).X ^ 2 + PL(i).Y ^ 2)
            Ky(i) = Atn2(CDblSafty(PL(i).Y), CDblSafty(PL(i).X))

            PL(i).X = lngValue1 + Kx(i) * Math.Cos(Ky(i) + lngValue6 * 3.141592 / 180)
            PL(i).Y = lngValue2 - Kx(i) * Math.Sin(Ky(i) + lngValue6 * 3.141592 / 180)
        Next

        ' The screen copies go through the same transform as the outline and feed zPointWork.
        For i = 0 To intFaceCnt_L - 1
            PLZ(i).X = m2tW(PLZ(i).X)
            PLZ(i).Y = m2tH(PLZ(i).Y)
            Kx(i) = Math.Sqrt(PLZ(i).X ^ 2 + PLZ(i).Y ^ 2)
            Ky(i) = Atn2(CDblSafty(PLZ(i).Y), CDblSafty(PLZ(i).X))

            PLZ(i).X = m2tX(lngValue1) + Kx(i) * Math.Cos(Ky(i) + lngValue6 * 3.141592 / 180)
            PLZ(i).Y = m2tY(lngValue2) - Kx(i) * Math.Sin(Ky(i) + lngValue6 * 3.141592 / 180)
        Next

        p = 0

        ' The p-th non-blank "L" entry in ConPointWork order receives point p. This matches the
        ' order used when the points were placed, while each result keeps the entry's own slot
        ' index. RAPointWork gets the values rounded by CInt.
        For i = 0 To 20
            If Not Trim(ConPointWork(i).Face) = "" Then
                If AnsiLeftB(ConPointWork(i).Face, 1) = "L" Then                                    'Ｌ面
                    RAPointWork(i).X = CInt(PL(p).X)  'PointX
                    RAPointWork(i).Y = CInt(PL(p).Y)  'PointY
                    zPointWork(i).X = PLZ(p).X  'PointX
                    zPointWork(i).Y = PLZ(p).Y

                    p = p + 1
                End If
            End If
        Next

        ' Top-face points follow the same two conversions as the left face.
        For i = 0 To intFaceCnt_U - 1
            Kx(i) = Math.Sqrt(PU(i).X ^ 2 + PU(i).Y ^ 2)
            Ky(i) = Atn2(CDblSafty(PU(i).Y), CDblSafty(PU(i).X))

            PU(i).X = lngValue1 + Kx(i) * Math.Cos(Ky(i) + lngValue6 * 3.141592 / 180)
            PU(i).Y = lngValue2 - Kx(i) * Math.Sin(Ky(i) + lngValue6 * 3.141592 / 180)
        Next


        For i = 0 To intFaceCnt_U - 1
            PUZ(i).X = m2tW(PUZ(i).X)
            PUZ(i).Y = m2tH(PUZ(i).Y)
            Kx(i) = Math.Sqrt(PUZ(i).X ^ 2 + PUZ(i).Y ^ 2)
            Ky(i) = Atn2(CDblSafty(PUZ(i).Y), CDblSafty(PUZ(i).X))

            PUZ(i).X = m2tX(lngValue1) + Kx(i) * Math.Cos(Ky(i) + lngValue6 * 3.141592 / 180)
            PUZ(i).Y = m2tY(lngValue2) - Kx(i) * Math.Sin(Ky(i) + lngValue6 * 3.141592 / 180)
        Next

        p = 0

        ' Top-face entries are paired with their points in the same ConPointWork order used during
        ' placement.
        For i = 0 To 20
            If Not Trim(ConPointWork(i).Face) = "" Then
                If AnsiLeftB(ConPointWork(i).Face, 1) = "U" Then                                    'Ｕ面
                    RAPointWork(i).X = CInt(PU(p).X)  'PointX
                    RAPointWork(i).Y = CInt(PU(p).Y)  'PointY
                    zPointWork(i).X = PUZ(p).X  'PointX
                    zPointWork(i).Y = PUZ(p).Y

                    p = p + 1
                End If
            End If
        Next

        ' Right-face points follow the same two conversions.
        For i = 0 To intFaceCnt_R - 1
            Kx(i) = Math.Sqrt(PR(i).X ^ 2 + PR(i).Y ^ 2)
            Ky(i) = Atn2(CDblSafty(PR(i).Y), CDblSafty(PR(i).X))

            PR(i).X = lngValue1 + Kx(i) * Math.Cos(Ky(i) + lngValue6 * 3.141592 / 180)
            PR(i).Y = lngValue2 - Kx(i) * Math.Sin(Ky(i) + lngValue6 * 3.141592 / 180)
        Next

        For i = 0 To intFaceCnt_R - 1
            PRZ(i).X = m2tW(PRZ(i).X)
            PRZ(i).Y = m2tH(PRZ(i).Y)
            Kx(i) = Math.Sqrt(PRZ(i).X ^ 2 + PRZ(i).Y ^ 2)
            Ky(i) = Atn2(CDblSafty(PRZ(i).Y), CDblSafty(PRZ(i).X))

            PRZ(i).X = m2tX(lngValue1) + Kx(i) * Math.Cos(Ky(i) + lngValue6 * 3.141592 / 180)
            PRZ(i).Y = m2tY(lngValue2) - Kx(i) * Math.Sin(Ky(i) + lngValue6 * 3.141592 / 180)
        Next


        p = 0

        For i = 0 To 20
            If Not Trim(ConPointWork(i).Face) = "" Then
                If AnsiLeftB(ConPointWork(i).Face, 1) = "R" Then                                    'Ｒ面
                    RAPointWork(i).X = CInt(PR(p).X)  'PointX
                    RAPointWork(i).Y = CInt(PR(p).Y)  'PointY
                    zPointWork(i).X = PRZ(p).X  'PointX
                    zPointWork(i).Y = PRZ(p).Y

                    p = p + 1
                End If
            End If
        Next


        ' Bottom-face points follow the same two conversions.
        For i = 0 To intFaceCnt_D - 1
            Kx(i) = Math.Sqrt(PD(i).X ^ 2 + PD(i).Y ^ 2)
            Ky(i) = Atn2(CDblSafty(PD(i).Y), CDblSafty(PD(i).X))

            PD(i).X = lngValue1 + Kx(i) * Math.Cos(Ky(i) + lngValue6 * 3.141592 / 180)
            PD(i).Y = lngValue2 - Kx(i) * Math.Sin(Ky(i) + lngValue6 * 3.141592 / 180)
        Next


        For i = 0 To intFaceCnt_D - 1
            PDZ(i).X = m2tW(PDZ(i).X)
            PDZ(i).Y = m2tH(PDZ(i).Y)
            Kx(i) = Math.Sqrt(PDZ(i).X ^ 2 + PDZ(i).Y ^ 2)
            Ky(i) = Atn2(CDblSafty(PDZ(i).Y), CDblSafty(PDZ(i).X))

            PDZ(i).X = m2tX(lngValue1) + Kx(i) * Math.Cos(Ky(i) + lngValue6 * 3.141592 / 180)
            PDZ(i).Y = m2tY(lngValue2) - Kx(i) * Math.Sin(Ky(i) + lngValue6 * 3.141592 / 180)
        Next


        p = 0

        For i = 0 To 20
            If Not Trim(ConPointWork(i).Face) = "" Then
                If AnsiLeftB(ConPointWork(i).Face, 1) = "D" Then                                    'Ｄ面
                    RAPointWork(i).X = CInt(PD(p).X)  'PointX
                    RAPointWork(i).Y = CInt(PD(p).Y)  'PointY
                    zPointWork(i).X = PDZ(p).X  'PointX
                    zPointWork(i).Y = PDZ(p).Y

                    p = p + 1
                End If
            End If
        Next


        ' Centre points follow the same two conversions. A point left at the origin by an
        ' unmatched digit lands on lngValue1/lngValue2 itself.
        For i = 0 To intFaceCnt_C - 1
            Kx(i) = Math.Sqrt(PC(i).X ^ 2 + PC(i).Y ^ 2)
            Ky(i) = Atn2(CDblSafty(PC(i).Y), CDblSafty(PC(i).X))

            PC(i).X = lngValue1 + Kx(i) * Math.Cos(Ky(i) + lngValue6 * 3.141592 / 180)
            PC(i).Y = lngValue2 - Kx(i) * Math.Sin(Ky(i) + lngValue6 * 3.141592 / 180)
        Next

        For i = 0 To intFaceCnt_C - 1
            PCZ(i).X = m2tW(PCZ(i).X)
            PCZ(i).Y = m2tH(PCZ(i).Y)
            Kx(i) = Math.Sqrt(PCZ(i).X ^ 2 + PCZ(i).Y ^ 2)
            Ky(i) = Atn2(CDblSafty(PCZ(i).Y), CDblSafty(PCZ(i).X))

            PCZ(i).X = m2tX(lngValue1) + Kx(i) * Math.Cos(Ky(i) + lngValue6 * 3.141592 / 180)
            PCZ(i).Y = m2tY(lngValue2) - Kx(i) * Math.Sin(Ky(i) + lngValue6 * 3.141592 / 180)
        Next


        p = 0

        For i = 0 To 20
            If Not Trim(ConPointWork(i).Face) = "" Then
                If AnsiLeftB(ConPointWork(i).Face, 1) = "C" Then                                    'Ｃ面
                    RAPointWork(i).X = CInt(PC(p).X)  'PointX
                    RAPointWork(i).Y = CInt(PC(p).Y)  'PointY
                    zPointWork(i).X = PCZ(p).X  'PointX
                    zPointWork(i).Y = PCZ(p).Y
                    p = p + 1
                End If
            End If
        Next

        ' The unscaled sizes saved at the start are written back. sngValue9 keeps the 1 written if
        ' it was zero.
        lngValue5 = smlngValue5_bak
        lngValue7 = smlngValue7_bak
        lngValue3 = smlngValue3_bak
        lngValue4 = smlngValue4_bak

        If gintPointDrawSw = 1 Then
            Debug.Print(gintPointDrawSw)
        Else
            ' DrawKigouBox runs last, after the sizes are restored, so it sees the unscaled
            ' values. It is skipped under the same suppress flag.
            DrawKigouBox(hdc)
        End If

    End Sub
End Class
