' Draws a rotated fan symbol for one Zukei item onto a GDI device context and records its L-face
' connection point, using lngValue1/lngValue2 as the centre, lngValue5 as the size and lngValue6
' as the rotation in degrees. Depending on field 10 of the comma list in strStrings, it may pass
' the whole job to DrawSymbolFan4 or DrawFillBoxNetu instead. lngValue5 is scaled in place while
' drawing and restored just before DrawKigou is called, so that call and any later code see the
' unscaled value. Each GDI pen and brush is selected, used, deselected and deleted before the next
' one of its kind is created.
Partial Friend Class Zukei

    Private Sub DrawSymbolFan5(ByRef hdc As Integer)
        Const CN_LINECOUNT5 As Short = 6
        Const CN_FACECOUNT5 As Short = 10

        ' TempPoint, r and phi have indices 0 to 6, but the shape passes below use only indices 0
        ' to 2, and each pass overwrites the points of the previous one.
        Dim TempPoint(CN_LINECOUNT5) As basZumen.POINTAPI
        Dim r(CN_LINECOUNT5), phi(CN_LINECOUNT5) As Double
        Dim TP(), TP1() As basZumen.POINTAPI

        Dim pDelimStr() As String = New String() {}
        Dim CommaCount As Short
        ' strStrings is split on commas: field 10 picks the variant, and field 1 is read again
        ' further down for plan 80.
        CommaCount = basCommon.SplitStringByDelimiter(strStrings, pDelimStr, ",")

        If CommaCount > 10 Then
            ' Val gives 0 for a non-numeric field, so anything other than 1 or 2 falls through to
            ' the normal drawing. These exits happen before lngValue5 is scaled, so nothing needs
            ' restoring.
            Select Case Val(pDelimStr(10))
                Case 0

                Case 1

                    '■ 排煙ファン用(45°カット)
                    DrawSymbolFan4(hdc)
                    Exit Sub
                Case 2

                    '■ 排煙ファン用(ネットつき)
                    DrawFillBoxNetu(hdc)
                    Exit Sub
            End Select
        End If


        Dim sngTemp As Integer

        Dim hpen As Integer
        Dim hBrush As Integer
        Dim shape As Short
        Dim hOldPen As Integer
        Dim hOldBrush As Integer

        ' sngTemp keeps the unscaled size so it can be restored at the end.
        sngTemp = lngValue5
        ' A zero sngValue9 is replaced by 1 in the field itself, so it cannot shrink the symbol to
        ' nothing.
        If sngValue9 = 0 Then sngValue9 = 1
        ' Example: lngValue5 400, sngValue9 1.5 and Scale_S 2 give 600, then 1200.
        lngValue5 = lngValue5 * sngValue9

        ' Scale_S can only enlarge the symbol; values of 1 or less leave the size unchanged.
        If Scale_S > 1 Then
            lngValue5 = lngValue5 * Scale_S
        End If

        hpen = basZumen.CreatePen(basZumen.PS_SOLID, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
        hOldPen = basZumen.SelectObject(hdc, hpen)

        ' The fill is LightGreen when lngKikiType is 2, or on plan 80 when field 1 is "V"; every
        ' other case is Cyan.
        shape = 0
        If lngKikiType = 2 Then
            hBrush = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.LightGreen))
        Else '排煙ファンを排風機でオール想定したときに排煙ファンの色とする。
            shape = 0
            If basFanPlanning.L_W.PlanNo = 80 Then
                CommaCount = basCommon.SplitStringByDelimiter(strStrings, pDelimStr, ",")
                If CommaCount > 1 Then
                    If (pDelimStr(1) = "V") Then
                        shape = 1
                    End If
                End If
            End If
            If shape = 0 Then
                hBrush = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Cyan))
            Else
                hBrush = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.LightGreen))
            End If

        End If
        hOldBrush = basZumen.SelectObject(hdc, hBrush)
        '□□□■ 機器外枠
        basZumen.Ellipse(hdc, basZumen.m2tX(lngValue1) - basZumen.m2tW(lngValue5 / 2), basZumen.m2tY(lngValue2) - basZumen.m2tH(lngValue5 / 2), basZumen.m2tX(lngValue1) + basZumen.m2tW(lngValue5 / 2), basZumen.m2tY(lngValue2) + basZumen.m2tH(lngValue5 / 2))

        ' These are the centres of the two small circles, a quarter of the outer diameter above
        ' and below the centre in unrotated device units; each circle has half the outer diameter.
        TempPoint(0).X = 0
        TempPoint(0).Y = basZumen.m2tH(lngValue5 / 2) / 2
        TempPoint(1).X = 0
        TempPoint(1).Y = (0 - basZumen.m2tH(lngValue5 / 2)) / 2

        Dim w1 As Short
        ' Each point is converted to polar form with basZumen.Atn2, its angle is advanced by
        ' lngValue6 degrees, and it is placed around the device centre. Y is subtracted so that
        ' positive local Y ends up above the centre. Every shape below repeats this same
        ' transform.
        For w1 = 0 To 1
            '極座標に変換
            r(w1) = Math.Sqrt(TempPoint(w1).X ^ 2 + TempPoint(w1).Y ^ 2)
            phi(w1) = basZumen.Atn2(CDblSafty(TempPoint(w1).Y), CDblSafty(TempPoint(w1).X))

            TempPoint(w1).X = basZumen.m2tX(lngValue1) + r(w1) * Math.Cos(phi(w1) + lngValue6 * 3.141592 / 180)
            TempPoint(w1).Y = basZumen.m2tY(lngValue2) - r(w1) * Math.Sin(phi(w1) + lngValue6 * 3.141592 / 180)

            '□□□■ 相対座標
            basZumen.Ellipse(hdc, TempPoint(w1).X - basZumen.m2tW(lngValue5 / 2) / 2, TempPoint(w1).Y - basZumen.m2tH(lngValue5 / 2) / 2, TempPoint(w1).X + basZumen.m2tW(lngValue5 / 2) / 2, TempPoint(w1).Y + basZumen.m2tH(lngValue5 / 2) / 2)
        Next w1


        ' The fill brush and the thin pen are deselected and deleted here, because the arrow parts
        ' below use new objects.
        basZumen.SelectObject(hdc, hOldBrush)


        basZumen.DeleteObject(hBrush)
        basZumen.SelectObject(hdc, hOldPen)
        basZumen.DeleteObject(hpen)

        Dim dpmm As Integer

        ' Device capability 88 divided by 96, converted to Integer, scales the pen width. Example:
        ' 96 gives 1 and a width of 2.25, stored as 2; 192 gives 2 and 4.5, which Integer
        ' conversion rounds to the even value 4.
        dpmm = basZumen.GetDeviceCaps(hdc, 88) / 96

        Dim sngPenWidth As Integer

        Const CN_PENSIZE As Single = 2.25
        sngPenWidth = CN_PENSIZE * (1# * dpmm)


        hpen = basZumen.CreatePen(basZumen.PS_SOLID, sngPenWidth, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
        hOldPen = basZumen.SelectObject(hdc, hpen)


        ' The upper thick line runs from -D to +D along local X at Y = D/4, where D is the scaled
        ' diameter. The loop also transforms TempPoint(2), still (0,0), which is then passed to
        ' MoveToEx.
        TempPoint(0).X = 0 - basZumen.m2tW(lngValue5)
        TempPoint(0).Y = basZumen.m2tW(lngValue5 / 4)
        TempPoint(1).X = basZumen.m2tW(lngValue5)
        TempPoint(1).Y = basZumen.m2tW(lngValue5 / 4)

        For w1 = 0 To 2
            '極座標に変換
            r(w1) = Math.Sqrt(TempPoint(w1).X ^ 2 + TempPoint(w1).Y ^ 2)
            phi(w1) = basZumen.Atn2(CDblSafty(TempPoint(w1).Y), CDblSafty(TempPoint(w1).X))

            TempPoint(w1).X = basZumen.m2tX(lngValue1) + r(w1) * Math.Cos(phi(w1) + lngValue6 * 3.141592 / 180)
            TempPoint(w1).Y = basZumen.m2tY(lngValue2) - r(w1) * Math.Sin(phi(w1) + lngValue6 * 3.141592 / 180)

        Next w1

        basZumen.MoveToEx(hdc, TempPoint(0).X, TempPoint(0).Y, TempPoint(2))
        basZumen.LineTo(hdc, TempPoint(1).X, TempPoint(1).Y)


        basZumen.SelectObject(hdc, hOldPen)
        basZumen.DeleteObject(hpen)


        hpen = basZumen.CreatePen(basZumen.PS_SOLID, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
        hOldPen = basZumen.SelectObject(hdc, hpen)

        ' The black brush stays selected through both arrowheads and the lower line, and is
        ' released only after the second Polygon.
        hBrush = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
        hOldBrush = basZumen.SelectObject(hdc, hBrush)

        ' Right-hand arrowhead: the tip is at (D, -D/4) and the base is at X = 0.7D, from -0.4D to
        ' -0.1D. The base's midpoint is -0.25D, so the tip points right along the lower line.
        TempPoint(0).X = basZumen.m2tW(lngValue5)
        TempPoint(0).Y = 0 - basZumen.m2tW(lngValue5 / 4)

        TempPoint(1).X = basZumen.m2tW(lngValue5 * 0.7)
        TempPoint(1).Y = (0 - basZumen.m2tW(lngValue5 * 2 * 0.2))

        TempPoint(2).X = basZumen.m2tW(lngValue5 * 0.7)
        TempPoint(2).Y = (0 - basZumen.m2tH(lngValue5 / 2 * 0.2))


        For w1 = 0 To 2
            '極座標に変換
            r(w1) = Math.Sqrt(TempPoint(w1).X ^ 2 + TempPoint(w1).Y ^ 2)
            phi(w1) = basZumen.Atn2(CDblSafty(TempPoint(w1).Y), CDblSafty(TempPoint(w1).X))

            TempPoint(w1).X = basZumen.m2tX(lngValue1) + r(w1) * Math.Cos(phi(w1) + lngValue6 * 3.141592 / 180)
            TempPoint(w1).Y = basZumen.m2tY(lngValue2) - r(w1) * Math.Sin(phi(w1) + lngValue6 * 3.141592 / 180)

        Next w1

        basZumen.Polygon(hdc, TempPoint(0), 3)


        basZumen.SelectObject(hdc, hOldPen)
        basZumen.DeleteObject(hpen)


        hpen = basZumen.CreatePen(basZumen.PS_SOLID, sngPenWidth, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
        hOldPen = basZumen.SelectObject(hdc, hpen)


        ' The lower thick line is drawn at Y = -D/4 with the same length as the upper line.
        TempPoint(0).X = 0 - basZumen.m2tW(lngValue5)
        TempPoint(0).Y = 0 - basZumen.m2tW(lngValue5 / 4)
        TempPoint(1).X = basZumen.m2tW(lngValue5)
        TempPoint(1).Y = 0 - basZumen.m2tW(lngValue5 / 4)

        For w1 = 0 To 2
            '極座標に変換
            r(w1) = Math.Sqrt(TempPoint(w1).X ^ 2 + TempPoint(w1).Y ^ 2)
            phi(w1) = basZumen.Atn2(CDblSafty(TempPoint(w1).Y), CDblSafty(TempPoint(w1).X))

            TempPoint(w1).X = basZumen.m2tX(lngValue1) + r(w1) * Math.Cos(phi(w1) + lngValue6 * 3.141592 / 180)
            TempPoint(w1).Y = basZumen.m2tY(lngValue2) - r(w1) * Math.Sin(phi(w1) + lngValue6 * 3.141592 / 180)

        Next w1

        basZumen.MoveToEx(hdc, TempPoint(0).X, TempPoint(0).Y, TempPoint(2))
        basZumen.LineTo(hdc, TempPoint(1).X, TempPoint(1).Y)


        basZumen.SelectObject(hdc, hOldPen)
        basZumen.DeleteObject(hpen)


        '■黒い枠の描画

        hpen = basZumen.CreatePen(basZumen.PS_SOLID, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
        hOldPen = basZumen.SelectObject(hdc, hpen)

        ' The left-hand arrowhead mirrors the right one: its tip is at (-D, D/4) on the upper line
        ' and its base is at X = -0.7D, so it points left.
        TempPoint(0).X = 0 - basZumen.m2tW(lngValue5)
        TempPoint(0).Y = basZumen.m2tW(lngValue5 / 4)

        TempPoint(1).X = 0 - basZumen.m2tW(lngValue5 * 0.7)
        TempPoint(1).Y = basZumen.m2tW(lngValue5 * 2 * 0.2)

        TempPoint(2).X = 0 - basZumen.m2tW(lngValue5 * 0.7)
        TempPoint(2).Y = basZumen.m2tH(lngValue5 / 2 * 0.2)

        For w1 = 0 To 2
            '極座標に変換
            r(w1) = Math.Sqrt(TempPoint(w1).X ^ 2 + TempPoint(w1).Y ^ 2)
            phi(w1) = basZumen.Atn2(CDblSafty(TempPoint(w1).Y), CDblSafty(TempPoint(w1).X))

            TempPoint(w1).X = basZumen.m2tX(lngValue1) + r(w1) * Math.Cos(phi(w1) + lngValue6 * 3.141592 / 180)
            TempPoint(w1).Y = basZumen.m2tY(lngValue2) - r(w1) * Math.Sin(phi(w1) + lngValue6 * 3.141592 / 180)

        Next w1

        basZumen.Polygon(hdc, TempPoint(0), 3)


        basZumen.SelectObject(hdc, hOldBrush)
        basZumen.DeleteObject(hBrush)


        basZumen.SelectObject(hdc, hOldPen)
        basZumen.DeleteObject(hpen)


        '****************** 一筆書きのベースの取得
        ReDim TP(CN_FACECOUNT5)
        ReDim TP1(CN_FACECOUNT5)

        ' Only index 0 is set, to the local origin. Because r is then 0, TP(0) becomes exactly
        ' (lngValue1, lngValue2) and TP1(0) the device centre. Other indices below intFaceCnt_L
        ' stay (0,0) and map to the same centre.
        If intFaceCnt_L > 0 Then

            '****************** 接続口の面がL面の時
            w1 = 0

            TP(w1).X = 0
            TP(w1).Y = 0
            TP1(w1).X = TP(w1).X
            TP1(w1).Y = TP(w1).Y

        End If
        ' These points are rotated around lngValue1/lngValue2 without m2t conversion.
        For w1 = 0 To intFaceCnt_L - 1
            '極座標に変換
            r(w1) = Math.Sqrt(TP(w1).X ^ 2 + TP(w1).Y ^ 2)
            phi(w1) = basZumen.Atn2(CDblSafty(TP(w1).Y), CDblSafty(TP(w1).X))

            TP(w1).X = lngValue1 + r(w1) * Math.Cos(phi(w1) + lngValue6 * 3.141592 / 180)
            TP(w1).Y = lngValue2 - r(w1) * Math.Sin(phi(w1) + lngValue6 * 3.141592 / 180)

        Next w1

        ' Here the local offset is first converted with m2tW/m2tH and then placed around the
        ' device centre.
        For w1 = 0 To intFaceCnt_L - 1
            '■mmに変換
            TP1(w1).X = basZumen.m2tW(TP1(w1).X)
            TP1(w1).Y = basZumen.m2tH(TP1(w1).Y)

            '極座標に変換
            r(w1) = Math.Sqrt(TP1(w1).X ^ 2 + TP1(w1).Y ^ 2)
            phi(w1) = basZumen.Atn2(CDblSafty(TP1(w1).Y), CDblSafty(TP1(w1).X))

            TP1(w1).X = basZumen.m2tX(lngValue1) + r(w1) * Math.Cos(phi(w1) + lngValue6 * 3.141592 / 180)
            TP1(w1).Y = basZumen.m2tY(lngValue2) - r(w1) * Math.Sin(phi(w1) + lngValue6 * 3.141592 / 180)
        Next w1

        Const CN_MAXFACE As Short = 20
        Dim w2 As Short
        w2 = 0
        ' Each of the 21 ConPointWork entries on face L receives TP(0) into RAPointWork and TP1(0)
        ' into zPointWork, because w2 stays 0. When intFaceCnt_L is 0, those entries get the
        ' untransformed (0,0).
        For w1 = 0 To CN_MAXFACE
            If ConPointWork(w1).Face = "L" Then
                RAPointWork(w1).X = TP(w2).X
                RAPointWork(w1).Y = TP(w2).Y

                zPointWork(w1).X = TP1(w2).X
                zPointWork(w1).Y = TP1(w2).Y
            End If

        Next w1

        ' The unscaled size is restored before DrawKigou, which reads lngValue5; sngValue9 keeps
        ' any 1 written above.
        lngValue5 = sngTemp
        '機器記号描画
        DrawKigou(hdc)

    End Sub
End Class
