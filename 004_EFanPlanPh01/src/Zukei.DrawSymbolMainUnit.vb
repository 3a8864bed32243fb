' Draws one equipment symbol into a GDI device context and records where its connection points
' land on screen. The method reads the record in Me.strStrings, hands codes 33 and 400–499 to
' other drawers, and otherwise scales the shared dimensions lngValue3, 4, 5 and 7 in place. It
' then builds a rectangle centred on the origin, adds an optional connector line, side box or
' arrow, and rotates every point by lngValue6 degrees about the placement point (lngValue1,
' lngValue2). Connection points for faces L, U, R, D and C go into RAPointWork and zPointWork. The
' four scaled fields are restored before DrawKigouBox runs, so repeated calls do not compound the
' scaling.
Option Strict Off
Option Explicit On

Partial Friend Class Zukei
	
    'UPGRADE_NOTE: DrawSymbolMainUnit は Public から Private にアップグレードされました。 この変数が無くなり、フォームクローズ後に参照されなくなるコードも削除されました。詳細は、'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"' をクリックしてください。
    Private Sub DrawSymbolMainUnit(ByVal hdc As Long)
        Dim lnghPen As Long
        Dim lnghOldPen As Long
        Dim lnghBrush As Long
        Dim lnghOldBrush As Long
        ' Empty local array that shadows the field Me.strStrings; SplitStringByDelimiter fills it
        ' with the comma-separated fields of that string, and the code reads it by index (1, 2 and
        ' 7).
        Dim strStrings(-1) As String
        Dim strDelimiter As String
        Dim i As Integer
        Dim j As Short
        Dim lngAryIndex As Integer
        Dim shtCommaCnt As Short
        Dim sngKaunt As Single
        ' Local outline points before and after rotation: indices 0–3 hold the body rectangle and
        ' 4–7 the optional connector line; the rest of the 51 slots are not touched here.
        Dim ptVertex(50) As POINTAPI
        Dim intVertex As Integer
        ' Scratch polar length and angle per point, reused by every transform loop below; a loop
        ' never indexes past 11, since each face array stops at index 10.
        Dim dblLength(11) As Double
        Dim dblRadian(11) As Double
        Dim intVertexTate As Integer
        Dim shtFaceDirection As Short
        ' Connection points per face (L, U, R, D, C) in local units; the RA arrays are later
        ' rotated about the raw lngValue1/lngValue2, while the z arrays go through m2tW/m2tH and
        ' m2tX/m2tY like the outline, so each face can carry at most 11 points.
        Dim ptLRA(10) As POINTAPI
        Dim ptURA(10) As POINTAPI
        Dim ptRRA(10) As POINTAPI
        Dim ptDRA(10) As POINTAPI
        Dim ptCRA(10) As POINTAPI
        Dim ptLz(10) As POINTAPI
        Dim ptUz(10) As POINTAPI
        Dim ptRz(10) As POINTAPI
        Dim ptDz(10) As POINTAPI
        Dim ptCz(10) As POINTAPI
        Dim zzFacePitch As Single
        Dim zzMod As Single
        Dim Sankou_kaku As Short
        Dim Sankou_ten As Short
        Dim Sankou_X As Short
        Dim intMachineCal_Sel As Short
        Dim intMachineCal_Hensuu As Integer
        Dim intMachineCal_Y As Integer
        Dim intMachineCal_X As Integer
        Dim intMachineCal_Z As Integer
        Dim intMachineCal_Sel_Kyakutai As Short
        Dim intMachineCal_Sel_SonotaKiki As Short

        Dim intMachineCal_Sel_Air_RAC As Short

        ' ptVertex_S holds a secondary shape (side box, connector segment or plain extension box);
        ' ptVertexTate_S holds an arrow, with points 0–1 the shaft, 2–4 the head triangle and slot
        ' 5 receiving the previous pen position from MoveToEx.
        Dim ptVertex_S(50) As POINTAPI
        Dim ptVertexTate_S(50) As POINTAPI

        Dim intMachineCal_Sel_UnitKoudo_Ten As Short

        intMachineCal_Sel_Kyakutai = 0 '//260 体勢 0:通常ユニット 1:Quaho Z専用 2:Quaho Sopo専用 3:ZIA Ten専用 
        intMachineCal_Sel_SonotaKiki = 0 '//260 そのほかの機器 0:一般 1:発電機
        intMachineCal_Sel_UnitKoudo_Ten = 0
        intMachineCal_Sel_Air_RAC = 0 '//260 1:AirRAC

        strDelimiter = ","
        ' Splits the field string into the local array; the return value is kept and later
        ' compared with 1 to pick the ZIA fill colours.
        intMachineCal_Sel = SplitStringByDelimiter(Me.strStrings, strStrings, strDelimiter)

        ' An empty record skips the type tests; otherwise code 33 in field 2 goes to
        ' DrawSymbolCirculator and codes 400–499 go to DrawSymbolPAC. Both return before any
        ' shared dimension is scaled, so nothing needs restoring on those exits.
        If Me.strStrings = "" Then
        ElseIf CIntSafty(strStrings(2)) = 33 Then
            DrawSymbolCirculator(hdc)
            Exit Sub '//251 サークレータ
        ElseIf CIntSafty(strStrings(2)) >= 400 And CIntSafty(strStrings(2)) < 500 Then
            DrawSymbolPAC(hdc)
            Exit Sub '//260 
        End If

        ' Each special-case flag is set only for one code in field 2 and is derived from the kiki
        ' flag of field 7; an empty record or any other code leaves the flag at 0.
        If Me.strStrings = "" Then
            intMachineCal_Sel_Kyakutai = 0
        ElseIf CIntSafty(strStrings(2)) = 37 Then
            intMachineCal_Sel_Kyakutai = IsZiaTenCasse(GetKikiFlg_N(strStrings(7)))
        Else
            intMachineCal_Sel_Kyakutai = 0
        End If
        If Me.strStrings = "" Then
            intMachineCal_Sel_UnitKoudo_Ten = 0
        ElseIf CIntSafty(strStrings(2)) = 13 Then
            intMachineCal_Sel_UnitKoudo_Ten = IsKityou_Ten_New(GetKikiFlg_N(strStrings(7)))
        Else
            intMachineCal_Sel_UnitKoudo_Ten = 0
        End If
        ' For code 72 the AirRAC flag comes from field 7; it later changes both the fill colour
        ' and which extra shape is drawn.
        If Me.strStrings = "" Then
            intMachineCal_Sel_UnitKoudo_Ten = 0
        ElseIf CIntSafty(strStrings(2)) = 72 Then
            intMachineCal_Sel_Air_RAC = IsAirRAC(GetKikiFlg_N(strStrings(7)))
        Else
            intMachineCal_Sel_Air_RAC = 0
        End If
        ' With an empty record the part number strHinban is used as the lookup source instead of
        ' field 7, so the "other equipment" colour can still apply; for a non-empty record it
        ' applies only when field 1 is "V".
        If Me.strStrings = "" Then
            intMachineCal_Sel_SonotaKiki = IsSonota(GetKikiFlg_N(strHinban))
        ElseIf strStrings(1) = "V" Then
            intMachineCal_Sel_SonotaKiki = IsSonota(GetKikiFlg_N(strStrings(7)))
        Else
            intMachineCal_Sel_SonotaKiki = 0
        End If


        ' Keeps the unscaled shared dimensions so they can be written back at the end; without the
        ' restore, each redraw would multiply them again by sngValue9 and Scale_S.
        intMachineCal_Hensuu = lngValue5 '＝２側面（幅） 
        intMachineCal_Y = lngValue7 '＝４側面（高さ）
        intMachineCal_X = lngValue3 '＝１底面（長さ）
        intMachineCal_Z = lngValue4 '＝ｚサポート Ｘポイント数
        ' A zero multiplier is replaced by 1 so the dimensions do not collapse to zero; this
        ' change to sngValue9 is not undone at the end.
        If sngValue9 = 0 Then sngValue9 = 1

        ' Scales width and height in place. Scale_S is applied only when it exceeds 1. Example:
        ' lngValue5 = 200, sngValue9 = 1.5, Scale_S = 2 gives 200 × 1.5 × 2 = 600.
        lngValue5 = lngValue5 * sngValue9
        lngValue7 = lngValue7 * sngValue9
        If Scale_S > 1 Then
            lngValue5 = lngValue5 * Scale_S
            lngValue7 = lngValue7 * Scale_S
        End If

        ' lngValue3 (offset or gap) and lngValue4 (side size) go through the same scaling, so
        ' every later offset stays in proportion to the body.
        lngValue3 = lngValue3 * sngValue9
        lngValue4 = lngValue4 * sngValue9
        If Scale_S > 1 Then
            lngValue3 = lngValue3 * Scale_S
            lngValue4 = lngValue4 * Scale_S
        End If

        ' Body rectangle centred on the local origin with Y pointing up, in the order top-left,
        ' top-right, bottom-right, bottom-left. Example: width 200 and height 100 give (-100,50),
        ' (100,50), (100,-50), (-100,-50).
        ptVertex(0).X = CInt(-lngValue5 / 2)
        ptVertex(0).Y = CInt(lngValue7 / 2)

        ptVertex(1).X = CInt(lngValue5 / 2)
        ptVertex(1).Y = CInt(lngValue7 / 2)

        ptVertex(2).X = CInt(lngValue5 / 2)
        ptVertex(2).Y = CInt(-lngValue7 / 2)

        ptVertex(3).X = CInt(-lngValue5 / 2)
        ptVertex(3).Y = CInt(-lngValue7 / 2)
        ' lngAryIndex is the last vertex index, so Polygon later receives lngAryIndex + 1 = 4
        ' points.
        lngAryIndex = 3
        '//***************************************************************************************
        '//***************************************************************************************
        intVertex = 3

        '//M11.
        '//E:Zアップの類に対応するために修正　'//6.5.30
        '//M8mm以上でSANKOU=相談 Topの頂点を変更する。

        '************************************************************) bei formula
        '//コンデンサーの頂点位置を作成する。(c1coilは、アップタイプ)
        shtCommaCnt = 0


        ' A connector line inside the body is built only when lngValue8 is 100 or more, an offset
        ' lngValue3 is given and no side box size lngValue4 exists; shtCommaCnt = 1 then makes the
        ' transform below also rotate points 4–7.
        If lngValue8 >= 100 And lngValue3 > 0 And lngValue4 = 0 Then

            shtCommaCnt = 1
            sngKaunt = 0
            Select Case lngValue8

                ' Case 100 puts a vertical line lngValue3 in from the left edge (points 4–5) and
                ' an alternative line one tenth of the width in from the left (points 6–7).
                ' Example: width 200 and lngValue3 = 30 give X = -70 for points 4–5 and X = -80
                ' for points 6–7.
                Case 100
                    ptVertex(4).X = CInt(-lngValue5 / 2 + lngValue3)
                    ptVertex(4).Y = CInt(lngValue7 / 2)

                    ptVertex(5).X = CInt(-lngValue5 / 2 + lngValue3)
                    ptVertex(5).Y = CInt(-lngValue7 / 2)

                    sngKaunt = (ptVertex(1).X - ptVertex(0).X) / 10

                    ptVertex(6).X = CInt(-lngValue5 / 2 + sngKaunt)
                    ptVertex(6).Y = CInt(lngValue7 / 2)

                    ptVertex(7).X = CInt(-lngValue5 / 2 + sngKaunt)
                    ptVertex(7).Y = CInt(-lngValue7 / 2)

                    ' When the primary line and the tenth-line share an X on the left edge and the
                    ' tenth step is 1 or less, the alternative line moves to two steps in, so it
                    ' does not sit on the border.
                    If ptVertex(4).X = ptVertex(6).X Then
                        If ptVertex(0).X = ptVertex(4).X Then
                            If sngKaunt <= 1 Then
                                ptVertex(6).X = CInt(-lngValue5 / 2 + sngKaunt * 2)
                                ptVertex(7).X = CInt(-lngValue5 / 2 + sngKaunt * 2)
                            End If
                        End If
                    End If

                ' Case 200 mirrors case 100 from the right edge: the line sits lngValue3 in from
                ' the right and the alternative line one tenth of the width in.
                Case 200
                    ptVertex(4).X = CInt(lngValue5 / 2 - lngValue3)
                    ptVertex(4).Y = CInt(lngValue7 / 2)

                    ptVertex(5).X = CInt(lngValue5 / 2 - lngValue3)
                    ptVertex(5).Y = CInt(-lngValue7 / 2)

                    sngKaunt = (ptVertex(1).X - ptVertex(0).X) / 10

                    ptVertex(6).X = CInt(lngValue5 / 2 - sngKaunt)
                    ptVertex(6).Y = CInt(lngValue7 / 2)

                    ptVertex(7).X = CInt(lngValue5 / 2 - sngKaunt)
                    ptVertex(7).Y = CInt(-lngValue7 / 2)

                    If ptVertex(4).X = ptVertex(6).X Then
                        If ptVertex(1).X = ptVertex(4).X Then
                            If sngKaunt <= 1 Then
                                ptVertex(6).X = CInt(lngValue5 / 2 - sngKaunt * 2)
                                ptVertex(7).X = CInt(lngValue5 / 2 - sngKaunt * 2)
                            End If
                        End If
                    End If

                ' Case 300 draws a horizontal line lngValue3 below the top edge, with the
                ' alternative line one tenth of the height down. Example: height 100 and lngValue3
                ' = 20 give Y = 30 and Y = 40.
                Case 300
                    ptVertex(4).X = CInt(-lngValue5 / 2)
                    ptVertex(4).Y = CInt(lngValue7 / 2 - lngValue3)

                    ptVertex(5).X = CInt(lngValue5 / 2)
                    ptVertex(5).Y = CInt(lngValue7 / 2 - lngValue3)

                    sngKaunt = (ptVertex(0).Y - ptVertex(3).Y) / 10

                    ptVertex(6).X = CInt(-lngValue5 / 2)
                    ptVertex(6).Y = CInt(lngValue7 / 2 - sngKaunt)

                    ptVertex(7).X = CInt(lngValue5 / 2)
                    ptVertex(7).Y = CInt(lngValue7 / 2 - sngKaunt)

                    If ptVertex(4).Y = ptVertex(6).Y Then
                        If ptVertex(0).Y = ptVertex(4).Y Then
                            If sngKaunt <= 1 Then
                                ptVertex(6).Y = CInt(lngValue7 / 2 - sngKaunt * 2)
                                ptVertex(7).Y = CInt(lngValue7 / 2 - sngKaunt * 2)
                            End If
                        End If
                    End If

                ' Case 400 mirrors case 300 from the bottom edge; any other lngValue8 of 100 or
                ' more leaves points 4–7 at their initial (0,0) while shtCommaCnt is still 1.
                Case 400
                    ptVertex(4).X = CInt(-lngValue5 / 2)
                    ptVertex(4).Y = CInt(-lngValue7 / 2 + lngValue3)

                    ptVertex(5).X = CInt(lngValue5 / 2)
                    ptVertex(5).Y = CInt(-lngValue7 / 2 + lngValue3)

                    sngKaunt = (ptVertex(0).Y - ptVertex(3).Y) / 10

                    ptVertex(6).X = CInt(-lngValue5 / 2)
                    ptVertex(6).Y = CInt(-lngValue7 / 2 + sngKaunt)

                    ptVertex(7).X = CInt(lngValue5 / 2)
                    ptVertex(7).Y = CInt(-lngValue7 / 2 + sngKaunt)

                    If ptVertex(4).Y = ptVertex(6).Y Then
                        If ptVertex(3).Y = ptVertex(4).Y Then
                            If sngKaunt <= 1 Then
                                ptVertex(6).Y = CInt(-lngValue7 / 2 + sngKaunt * 2)
                                ptVertex(7).Y = CInt(-lngValue7 / 2 + sngKaunt * 2)
                            End If
                        End If
                    End If
            End Select

        End If


        '********************************************************************************************************************************************************************
        '//エアコン空調用
        '//ファン本数
        If intFaceCnt_L > 0 Then
            ' The new file format is detected when any of the 21 slots has a face that is exactly
            ' "L" (one byte); faces like "L3" carry a position digit and select the older
            ' digit-based layout below.
            shtFaceDirection = 0
            For i = 0 To 20
                If AnsiLeftB(ConPointWork(i).Face, 1) = "L" And AnsiLenB(ConPointWork(i).Face) = 1 Then
                    shtFaceDirection = 1
                    Exit For
                End If
            Next
            '//面記号有り(新しいファイル形式)
            If shtFaceDirection = 1 Then
                ' New format: the points are spread evenly down the left edge. Example: height 100
                ' and 3 faces give a step of 25 and Y = 25, 0, -25 at X = the left edge.
                zzMod = (ptVertex(0).Y - ptVertex(3).Y) / (intFaceCnt_L + 1)
                For i = 0 To intFaceCnt_L - 1
                    '面表面
                    ptLRA(i).X = ptVertex(0).X
                    ptLRA(i).Y = CInt(ptVertex(0).Y - (zzMod * (i + 1)))
                    ptLz(i).X = ptLRA(i).X
                    ptLz(i).Y = ptLRA(i).Y
                Next
            Else  '//差込文字指定ファイル仕様書
                ' Old format: the digit after "L" counts tenths of the height down from the top;
                ' "L3" with height 100 gives Y = 50 - 30 = 20. Sankou_X restarts each search after
                ' the last matched slot, so the i-th computed point belongs to the i-th "L" slot
                ' in slot order.
                zzMod = (ptVertex(0).Y - ptVertex(3).Y) / 10
                Sankou_X = 0
                For i = 0 To intFaceCnt_L - 1
                    For j = Sankou_X To 20
                        If AnsiLeftB(ConPointWork(j).Face, 1) = "L" Then
                            strDelimiter = AnsiMidB(ConPointWork(j).Face, 2, 1)
                            Sankou_ten = CIntSafty(strDelimiter)
                            '面垂直
                            ptLRA(i).X = ptVertex(0).X
                            ptLRA(i).Y = CInt(ptVertex(0).Y - (zzMod * Sankou_ten))
                            ' When the tenth step is below 1 (a very small body) and two points
                            ' round to the same Y, this point falls back to a step of 1 per digit
                            ' so neighbouring points stay apart.
                            If zzMod < 1 And i > 0 Then
                                If ptLRA(i - 1).Y = ptLRA(i).Y Then
                                    '面垂直
                                    ptLRA(i).Y = CInt(ptVertex(0).Y - (1.0 * Sankou_ten))
                                End If
                            End If
                            ' Clamps to the bottom edge, so a digit above 10 cannot push the point
                            ' below the rectangle.
                            If ptLRA(i).Y < ptVertex(3).Y Then
                                ptLRA(i).Y = ptVertex(3).Y
                            End If
                            ptLz(i).X = ptLRA(i).X
                            ptLz(i).Y = ptLRA(i).Y
                            Sankou_X = j + 1
                            Exit For
                        End If
                    Next
                Next
            End If
        End If

        If intFaceCnt_U > 0 Then
            shtFaceDirection = 0
            For i = 0 To 20
                If AnsiLeftB(ConPointWork(i).Face, 1) = "U" And AnsiLenB(ConPointWork(i).Face) = 1 Then
                    shtFaceDirection = 1
                    Exit For
                End If
            Next
            '//面記号有り(新しいファイル形式)
            If shtFaceDirection = 1 Then
                ' New format for the top edge: points spread evenly from left to right. Example:
                ' width 200 and 3 faces give a step of 50 and X = -50, 0, 50.
                zzMod = (ptVertex(1).X - ptVertex(0).X) / (intFaceCnt_U + 1)
                For i = 0 To intFaceCnt_U - 1

                    ptURA(i).X = CInt(ptVertex(0).X + (zzMod * (i + 1)))
                    ' On bodies wider than 1.5 times their height every top point moves left by
                    ' half a step. Example: width 200 and height 100 (200 > 150) turn X = -50, 0,
                    ' 50 into -75, -25, 25.
                    If ((lngValue5 > lngValue7 * 1.5)) Then
                        ptURA(i).X -= zzMod / 2 ' 少しずらす
                    End If
                    ptURA(i).Y = ptVertex(0).Y
                    ptUz(i).X = ptURA(i).X
                    ptUz(i).Y = ptURA(i).Y
                Next
            Else
                ' Old format for the top edge counts tenths of the width leftward from the right
                ' corner, then clamps at the left corner; "U2" with width 200 gives X = 100 - 40 =
                ' 60.
                zzMod = (ptVertex(1).X - ptVertex(0).X) / 10
                Sankou_X = 0
                For i = 0 To intFaceCnt_U - 1
                    For j = Sankou_X To 20
                        If AnsiLeftB(ConPointWork(j).Face, 1) = "U" Then
                            strDelimiter = AnsiMidB(ConPointWork(j).Face, 2, 1)
                            Sankou_ten = CIntSafty(strDelimiter)
                            '面垂直
                            ptURA(i).X = CInt(ptVertex(1).X - (zzMod * Sankou_ten))
                            ptURA(i).Y = ptVertex(1).Y
                            If ptURA(i).X < ptVertex(0).X Then
                                ptURA(i).X = ptVertex(0).X
                            End If
                            ptUz(i).X = ptURA(i).X
                            ptUz(i).Y = ptURA(i).Y
                            Sankou_X = j + 1
                            Exit For
                        End If
                    Next
                Next
            End If
        End If

        If intFaceCnt_R > 0 Then
            shtFaceDirection = 0
            For i = 0 To 20
                If AnsiLeftB(ConPointWork(i).Face, 1) = "R" And AnsiLenB(ConPointWork(i).Face) = 1 Then
                    shtFaceDirection = 1
                    Exit For
                End If
            Next

            '//面記号有り(新しいファイル形式)
            If shtFaceDirection = 1 Then
                ' New format for the right edge mirrors the left edge: an even spread from top to
                ' bottom at the right X.
                zzMod = (ptVertex(0).Y - ptVertex(3).Y) / (intFaceCnt_R + 1)
                For i = 0 To intFaceCnt_R - 1
                    ptRRA(i).X = ptVertex(1).X
                    ptRRA(i).Y = CInt(ptVertex(0).Y - (zzMod * (i + 1)))
                    ptRz(i).X = ptRRA(i).X
                    ptRz(i).Y = ptRRA(i).Y
                Next
            Else
                ' Old format for the right edge counts tenths of the height upward from the
                ' bottom-right corner and clamps at the top; "R3" with height 100 gives Y = -50 +
                ' 30 = -20.
                zzMod = (ptVertex(0).Y - ptVertex(3).Y) / 10
                Sankou_X = 0
                For i = 0 To intFaceCnt_R - 1

                    For j = Sankou_X To 20
                        If AnsiLeftB(ConPointWork(j).Face, 1) = "R" Then
                            strDelimiter = AnsiMidB(ConPointWork(j).Face, 2, 1)
                            Sankou_ten = CIntSafty(strDelimiter)
                            '面垂直
                            ptRRA(i).X = ptVertex(2).X
                            ptRRA(i).Y = CInt(ptVertex(2).Y + (zzMod * Sankou_ten))
                            If ptRRA(i).Y > ptVertex(1).Y Then
                                ptRRA(i).Y = ptVertex(1).Y
                            End If
                            ptRz(i).X = ptRRA(i).X
                            ptRz(i).Y = ptRRA(i).Y
                            Sankou_X = j + 1
                            Exit For
                        End If
                    Next
                Next
            End If
        End If

        If intFaceCnt_D > 0 Then
            shtFaceDirection = 0
            For i = 0 To 20
                If AnsiLeftB(ConPointWork(i).Face, 1) = "D" And AnsiLenB(ConPointWork(i).Face) = 1 Then
                    shtFaceDirection = 1
                    Exit For
                End If
            Next


            '//面記号有り(新しいファイル形式)
            If shtFaceDirection = 1 Then
                ' New format for the bottom edge uses the same even spread and the same half-step
                ' left shift for wide bodies as the top edge.
                zzMod = (ptVertex(1).X - ptVertex(0).X) / (intFaceCnt_D + 1)
                For i = 0 To intFaceCnt_D - 1
                    ptDRA(i).X = CInt(ptVertex(0).X + (zzMod * (i + 1)))
                    If ((lngValue5 > lngValue7 * 1.5)) Then
                        ptDRA(i).X -= zzMod / 2
                    End If
                    ptDRA(i).Y = ptVertex(3).Y
                    ptDz(i).X = ptDRA(i).X
                    ptDz(i).Y = ptDRA(i).Y
                Next
            Else
                ' Old format for the bottom edge counts tenths of the width rightward from the
                ' bottom-left corner and clamps at the right corner; "D4" with width 200 gives X =
                ' -100 + 80 = -20.
                zzMod = (ptVertex(1).X - ptVertex(0).X) / 10
                Sankou_X = 0
                For i = 0 To intFaceCnt_D - 1

                    For j = Sankou_X To 20
                        If AnsiLeftB(ConPointWork(j).Face, 1) = "D" Then
                            strDelimiter = AnsiMidB(ConPointWork(j).Face, 2, 1)
                            Sankou_ten = CIntSafty(strDelimiter)
                            '面垂直
                            ptDRA(i).X = CInt(ptVertex(3).X + (zzMod * Sankou_ten))
                            ptDRA(i).Y = ptVertex(3).Y
                            If ptDRA(i).X > ptVertex(2).X Then
                                ptDRA(i).X = ptVertex(2).X
                            End If
                            ptDz(i).X = ptDRA(i).X
                            ptDz(i).Y = ptDRA(i).Y
                            Sankou_X = j + 1
                            Exit For
                        End If
                    Next
                Next
            End If
        End If


        If intFaceCnt_C > 0 Then
            shtFaceDirection = 0
            For i = 0 To 20
                If AnsiLeftB(ConPointWork(i).Face, 1) = "C" And AnsiLenB(ConPointWork(i).Face) = 1 Then
                    shtFaceDirection = 1
                    Exit For
                End If
            Next

            '//中央送風　中央吸込
            '//底面：表面吹出口数　x 側面：表面吹出口数

            zzFacePitch = (ptVertex(1).X - ptVertex(0).X) / 4
            ' Centre faces sit on a 3×3 grid of quarter lines inside the body: digits 1, 4, 7 take
            ' the column one quarter in from the right, then 2, 5, 8 and 3, 6, 9 move further
            ' left; digits 1–3 take the top row, 4–6 the middle and 7–9 the bottom. Example: width
            ' 200, height 100 and "C5" give (0, 0).
            zzMod = (ptVertex(0).Y - ptVertex(3).Y) / 4
            Sankou_X = 0
            For i = 0 To intFaceCnt_C - 1

                For j = Sankou_X To 20
                    If AnsiLeftB(ConPointWork(j).Face, 1) = "C" Then
                        strDelimiter = AnsiMidB(ConPointWork(j).Face, 2, 1)
                        Sankou_ten = CIntSafty(strDelimiter)
                        ' A digit outside 1–9 matches neither Select, so that point keeps its
                        ' earlier value, which is (0,0) in this freshly declared local array.
                        Select Case Sankou_ten
                            Case 1, 4, 7
                                ptCRA(i).X = CInt(ptVertex(1).X - zzFacePitch)
                            Case 2, 5, 8
                                ptCRA(i).X = CInt(ptVertex(1).X - zzFacePitch * 2)
                            Case 3, 6, 9
                                ptCRA(i).X = CInt(ptVertex(1).X - zzFacePitch * 3)
                        End Select
                        Select Case Sankou_ten
                            Case 1, 2, 3
                                ptCRA(i).Y = CInt(ptVertex(0).Y - zzMod)
                            Case 4, 5, 6
                                ptCRA(i).Y = CInt(ptVertex(0).Y - zzMod * 2)
                            Case 7, 8, 9
                                ptCRA(i).Y = CInt(ptVertex(0).Y - zzMod * 3)
                        End Select

                        If ptCRA(i).X > ptVertex(2).X Then
                            ptCRA(i).X = ptVertex(2).X
                        End If
                        ptCz(i).X = ptCRA(i).X
                        ptCz(i).Y = ptCRA(i).Y
                        Sankou_X = j + 1
                        Exit For
                    End If
                Next
            Next
        End If
        ' With a connector line, points 4–7 must go through the same rotation as the corners, so
        ' the later comparison and drawing in the condenser branch work in the same screen
        ' coordinates.
        If shtCommaCnt = 1 Then '//上部に設けた場合四方に空間が必要
            intVertexTate = intVertex + 4
        Else
            intVertexTate = intVertex
        End If

        ' Converts each local point with m2tW/m2tH, turns it into a length and an angle, adds
        ' lngValue6 degrees (π taken as 3.141592) and places it relative to
        ' m2tX(lngValue1)/m2tY(lngValue2). The sine term is subtracted, so a positive local Y
        ' gives a smaller device Y. Example: a converted point (100, 0) with lngValue6 = 90 lands
        ' at (cx, cy - 100).
        For i = 0 To intVertexTate
            ptVertex(i).X = m2tW(ptVertex(i).X)
            ptVertex(i).Y = m2tH(ptVertex(i).Y)
            dblLength(i) = System.Math.Sqrt(ptVertex(i).X ^ 2 + ptVertex(i).Y ^ 2)
            dblRadian(i) = Atn2(CDblSafty(ptVertex(i).Y), CDblSafty(ptVertex(i).X))
            ptVertex(i).X = CInt(m2tX(lngValue1) + dblLength(i) * System.Math.Cos(dblRadian(i) + lngValue6 * 3.141592 / 180))
            ptVertex(i).Y = CInt(m2tY(lngValue2) - dblLength(i) * System.Math.Sin(dblRadian(i) + lngValue6 * 3.141592 / 180))
        Next
        If shtCommaCnt = 1 Then '//上部に設けた場合四方に空間が必要
            '//点画を指定したポイントから描画
        End If

        '//ZIA塗り色

        '//黒　太
        lnghPen = CreatePen(0, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
        lnghOldPen = SelectObject(hdc, lnghPen)

        ' Fill colour order: a return of 1 from the split step gives lime, or violet when the
        ' "other equipment" flag is set; then "J" gives light aqua, "D2" cyan, AirRAC a pale
        ' orange, "V"/"v" light green (violet for other equipment), and anything else cyan.
        If intMachineCal_Sel = 1 Then
            '//ZIAの場合
            If intMachineCal_Sel_SonotaKiki = 1 Then
                lnghBrush = CreateSolidBrush(RGB(204, 153, 255)) '//スミレ色
            Else
                lnghBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Lime))
            End If
        ElseIf strStrings(1) = "J" Then
            '//<水色＞に変更  C1SUB-01BDに合せる
            lnghBrush = CreateSolidBrush(RGB(139, 255, 255)) '//195.11.27 change C1SUB01BDに合せる (前 C1SUB01BD編集前)
        ElseIf strStrings(1) = "D2" Then
            lnghBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Cyan)) '//195.11.27 change C1SUB01BDに合せる (前 C1SUB01BD編集前)
        ElseIf intMachineCal_Sel_Air_RAC = 1 Then '//2009.03.11 追加
            lnghBrush = CreateSolidBrush(RGB(255, 200, 150))
        Else
            If strStrings(1) = "V" Or strStrings(1) = "v" Then
                If intMachineCal_Sel_SonotaKiki = 1 Then
                    lnghBrush = CreateSolidBrush(RGB(204, 153, 255))
                Else
                    lnghBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.LightGreen))
                End If
            Else
                '//<水色＞に変更  C1SUB-01BDに合せる
                lnghBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Cyan)) '//195.11.27 change C1SUB01BDに合せる (前 C1SUB01BD編集前)
            End If
        End If
        lnghOldBrush = SelectObject(hdc, lnghBrush)

        ' With gintPointDrawSw = 1 only a debug line is written and the body is not drawn, but the
        ' brush and pen are still created, selected and released in the same order.
        If gintPointDrawSw = 1 Then
            Debug.Print(gintPointDrawSw)
        Else
            Call Polygon(hdc, ptVertex(0), lngAryIndex + 1)
        End If
        ' The previous brush and pen are reselected before DeleteObject, because GDI does not free
        ' an object while it is still selected into a device context.
        Call SelectObject(hdc, lnghOldBrush)
        Call DeleteObject(lnghBrush)

        Call SelectObject(hdc, lnghOldPen)
        Call DeleteObject(lnghPen)

        ' A side box is drawn only when lngValue8 is positive and a side size lngValue4 exists.
        ' This branch takes precedence over the AirRAC, extension and condenser branches below,
        ' even when lngValue8 is 100 or more.
        If lngValue8 > 0 And lngValue4 > 0 Then
            Select Case lngValue8
                ' Case 1: a square of side lngValue4, centred vertically, placed lngValue3 beyond
                ' the left edge. Example: width 200, gap 20 and side 40 give X from -160 to -120
                ' and Y from -20 to 20.
                Case 1
                    '//ＰＬＡＴＥ　折りたたみ前
                    ptVertex_S(0).X = CInt(-lngValue5 / 2 - (lngValue3 + lngValue4))
                    ptVertex_S(0).Y = CInt(lngValue4 / 2)
                    ptVertex_S(1).X = CInt(-lngValue5 / 2 - lngValue3)
                    ptVertex_S(1).Y = CInt(lngValue4 / 2)

                    ptVertex_S(2).X = CInt(-lngValue5 / 2 - lngValue3)
                    ptVertex_S(2).Y = CInt(-lngValue4 / 2)
                    ptVertex_S(3).X = CInt(-lngValue5 / 2 - (lngValue3 + lngValue4))
                    ptVertex_S(3).Y = CInt(-lngValue4 / 2)

                ' Case 2 mirrors case 1 on the right; cases 3 and 4 place the square centred
                ' horizontally above the top or below the bottom edge, again with a gap of
                ' lngValue3.
                Case 2
                    ptVertex_S(0).X = CInt(lngValue5 / 2 + lngValue3)
                    ptVertex_S(0).Y = CInt(lngValue4 / 2)
                    ptVertex_S(1).X = CInt(lngValue5 / 2 + lngValue3 + lngValue4)
                    ptVertex_S(1).Y = CInt(lngValue4 / 2)

                    ptVertex_S(2).X = CInt(lngValue5 / 2 + lngValue3 + lngValue4)
                    ptVertex_S(2).Y = CInt(-lngValue4 / 2)
                    ptVertex_S(3).X = CInt(lngValue5 / 2 + lngValue3)
                    ptVertex_S(3).Y = CInt(-lngValue4 / 2)

                Case 3
                    ptVertex_S(0).X = CInt(-lngValue4 / 2)
                    ptVertex_S(0).Y = CInt(lngValue7 / 2 + lngValue3 + lngValue4)
                    ptVertex_S(1).X = CInt(lngValue4 / 2)
                    ptVertex_S(1).Y = CInt(lngValue7 / 2 + lngValue3 + lngValue4)
                    ptVertex_S(2).X = CInt(lngValue4 / 2)
                    ptVertex_S(2).Y = CInt(lngValue7 / 2 + lngValue3)
                    ptVertex_S(3).X = CInt(-lngValue4 / 2)
                    ptVertex_S(3).Y = CInt(lngValue7 / 2 + lngValue3)

                Case 4
                    ptVertex_S(0).X = CInt(-lngValue4 / 2)
                    ptVertex_S(0).Y = CInt(-lngValue7 / 2 - (lngValue3 + lngValue4))
                    ptVertex_S(1).X = CInt(lngValue4 / 2)
                    ptVertex_S(1).Y = CInt(-lngValue7 / 2 - (lngValue3 + lngValue4))

                    ptVertex_S(2).X = CInt(lngValue4 / 2)
                    ptVertex_S(2).Y = CInt(-lngValue7 / 2 - lngValue3)
                    ptVertex_S(3).X = CInt(-lngValue4 / 2)
                    ptVertex_S(3).Y = CInt(-lngValue7 / 2 - lngValue3)

                ' Cases 10 and 11 keep the square on the left but align it with the top or bottom
                ' edge; cases 20 and 21 do the same on the right, bottom-aligned and top-aligned.
                Case 10
                    ptVertex_S(0).X = CInt(-lngValue5 / 2 - (lngValue3 + lngValue4))
                    ptVertex_S(0).Y = CInt(lngValue7 / 2)
                    ptVertex_S(1).X = CInt(-lngValue5 / 2 - lngValue3)
                    ptVertex_S(1).Y = CInt(lngValue7 / 2)

                    ptVertex_S(2).X = CInt(-lngValue5 / 2 - lngValue3)
                    ptVertex_S(2).Y = CInt(lngValue7 / 2 - lngValue4)
                    ptVertex_S(3).X = CInt(-lngValue5 / 2 - (lngValue3 + lngValue4))
                    ptVertex_S(3).Y = CInt(lngValue7 / 2 - lngValue4)

                Case 11
                    ptVertex_S(0).X = CInt(-lngValue5 / 2 - (lngValue3 + lngValue4))
                    ptVertex_S(0).Y = CInt(-lngValue7 / 2 + lngValue4)
                    ptVertex_S(1).X = CInt(-lngValue5 / 2 - lngValue3)
                    ptVertex_S(1).Y = CInt(-lngValue7 / 2 + lngValue4)

                    ptVertex_S(2).X = CInt(-lngValue5 / 2 - lngValue3)
                    ptVertex_S(2).Y = CInt(-lngValue7 / 2)

                    ptVertex_S(3).X = CInt(-lngValue5 / 2 - (lngValue3 + lngValue4))
                    ptVertex_S(3).Y = CInt(-lngValue7 / 2)

                Case 20
                    ptVertex_S(0).X = CInt(lngValue5 / 2 + lngValue3)
                    ptVertex_S(0).Y = CInt(-lngValue7 / 2 + lngValue4)
                    ptVertex_S(1).X = CInt(lngValue5 / 2 + lngValue3 + lngValue4)
                    ptVertex_S(1).Y = CInt(-lngValue7 / 2 + lngValue4)

                    ptVertex_S(2).X = CInt(lngValue5 / 2 + lngValue3 + lngValue4)
                    ptVertex_S(2).Y = CInt(-lngValue7 / 2)

                    ptVertex_S(3).X = CInt(lngValue5 / 2 + lngValue3)
                    ptVertex_S(3).Y = CInt(-lngValue7 / 2)

                Case 21
                    ptVertex_S(0).X = CInt(lngValue5 / 2 + lngValue3)
                    ptVertex_S(0).Y = CInt(lngValue7 / 2)
                    ptVertex_S(1).X = CInt(lngValue5 / 2 + lngValue3 + lngValue4)
                    ptVertex_S(1).Y = CInt(lngValue7 / 2)

                    ptVertex_S(2).X = CInt(lngValue5 / 2 + lngValue3 + lngValue4)
                    ptVertex_S(2).Y = CInt(lngValue7 / 2 - lngValue4)
                    ptVertex_S(3).X = CInt(lngValue5 / 2 + lngValue3)
                    ptVertex_S(3).Y = CInt(lngValue7 / 2 - lngValue4)

                ' Cases 30 and 31 put the square above the top edge, aligned with the right or
                ' left edge; cases 40 and 41 put it below the bottom edge, aligned with the left
                ' or right edge. Any other lngValue8 leaves all four points at (0,0).
                Case 30
                    ptVertex_S(0).X = CInt(lngValue5 / 2 - lngValue4)
                    ptVertex_S(0).Y = CInt(lngValue7 / 2 + lngValue3 + lngValue4)
                    ptVertex_S(1).X = CInt(lngValue5 / 2)
                    ptVertex_S(1).Y = CInt(lngValue7 / 2 + lngValue3 + lngValue4)

                    ptVertex_S(2).X = CInt(lngValue5 / 2)
                    ptVertex_S(2).Y = CInt(lngValue7 / 2 + lngValue3)
                    ptVertex_S(3).X = CInt(lngValue5 / 2 - lngValue4)
                    ptVertex_S(3).Y = CInt(lngValue7 / 2 + lngValue3)

                Case 31
                    ptVertex_S(0).X = CInt(-lngValue5 / 2)
                    ptVertex_S(0).Y = CInt(lngValue7 / 2 + lngValue3 + lngValue4)
                    ptVertex_S(1).X = CInt(-lngValue5 / 2 + lngValue4)
                    ptVertex_S(1).Y = CInt(lngValue7 / 2 + lngValue3 + lngValue4)
                    ptVertex_S(2).X = CInt(-lngValue5 / 2 + lngValue4)
                    ptVertex_S(2).Y = CInt(lngValue7 / 2 + lngValue3)
                    ptVertex_S(3).X = CInt(-lngValue5 / 2)
                    ptVertex_S(3).Y = CInt(lngValue7 / 2 + lngValue3)

                Case 40 '//2003.07.16  背面高さ
                    ptVertex_S(0).X = CInt(-lngValue5 / 2)
                    ptVertex_S(0).Y = CInt(-lngValue7 / 2 - (lngValue3 + lngValue4))
                    ptVertex_S(1).X = CInt(-lngValue5 / 2 + lngValue4)
                    ptVertex_S(1).Y = CInt(-lngValue7 / 2 - (lngValue3 + lngValue4))

                    ptVertex_S(2).X = CInt(-lngValue5 / 2 + lngValue4)
                    ptVertex_S(2).Y = CInt(-lngValue7 / 2 - lngValue3)
                    ptVertex_S(3).X = CInt(-lngValue5 / 2)
                    ptVertex_S(3).Y = CInt(-lngValue7 / 2 - lngValue3)

                Case 41
                    ptVertex_S(0).X = CInt(lngValue5 / 2 - lngValue4)
                    ptVertex_S(0).Y = CInt(-lngValue7 / 2 - (lngValue3 + lngValue4))
                    ptVertex_S(1).X = CInt(lngValue5 / 2)
                    ptVertex_S(1).Y = CInt(-lngValue7 / 2 - (lngValue3 + lngValue4))

                    ptVertex_S(2).X = CInt(lngValue5 / 2)
                    ptVertex_S(2).Y = CInt(-lngValue7 / 2 - lngValue3)
                    ptVertex_S(3).X = CInt(lngValue5 / 2 - lngValue4)
                    ptVertex_S(3).Y = CInt(-lngValue7 / 2 - lngValue3)
            End Select
            ' Resets the counts to a four-point shape; later branches and the extra arrow drawing
            ' rely on these values, not on the earlier connector count.
            lngAryIndex = 3
            intVertex = 3

            ' The side box goes through the same rotation about the placement point as the body,
            ' so it turns together with the symbol.
            For i = 0 To intVertex
                ptVertex_S(i).X = m2tW(ptVertex_S(i).X)
                ptVertex_S(i).Y = m2tH(ptVertex_S(i).Y)
                dblLength(i) = System.Math.Sqrt(ptVertex_S(i).X ^ 2 + ptVertex_S(i).Y ^ 2)
                dblRadian(i) = Atn2(CDblSafty(ptVertex_S(i).Y), CDblSafty(ptVertex_S(i).X))
                ptVertex_S(i).X = CInt(m2tX(lngValue1) + dblLength(i) * System.Math.Cos(dblRadian(i) + lngValue6 * 3.141592 / 180))
                ptVertex_S(i).Y = CInt(m2tY(lngValue2) - dblLength(i) * System.Math.Sin(dblRadian(i) + lngValue6 * 3.141592 / 180))
            Next

            ' The side box is drawn with a dotted black pen and a white fill so it stands apart
            ' from the coloured body.
            lnghPen = CreatePen(PS_DOT, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
            lnghOldPen = SelectObject(hdc, lnghPen)
            lnghBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White))
            lnghOldBrush = SelectObject(hdc, lnghBrush)
            If gintPointDrawSw = 1 Then
                Debug.Print(gintPointDrawSw)
            Else
                Call Polygon(hdc, ptVertex_S(0), lngAryIndex + 1)
            End If
            Call SelectObject(hdc, lnghOldBrush)
            Call DeleteObject(lnghBrush)
            Call SelectObject(hdc, lnghOldPen)
            Call DeleteObject(lnghPen)

            ' A negative gap makes the box overlap the body, so the body is filled again on top
            ' with the same colour rules as before (without the AirRAC case); ptVertex still holds
            ' the rotated corners, so it needs no new transform.
            If lngValue3 < 0 Then
                '//黒　太
                lnghPen = CreatePen(0, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
                lnghOldPen = SelectObject(hdc, lnghPen)
                If intMachineCal_Sel = 1 Then
                    '//ZIAの場合
                    If intMachineCal_Sel_SonotaKiki = 1 Then
                        lnghBrush = CreateSolidBrush(RGB(204, 153, 255)) '//スミレ色
                    Else
                        lnghBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Lime))
                    End If
                ElseIf strStrings(1) = "J" Then
                    '//<水色＞に変更  C1SUB-01BDに合せる
                    lnghBrush = CreateSolidBrush(RGB(139, 255, 255)) '//195.11.27 change C1SUB01BDに合せる (前 C1SUB01BD編集前)
                ElseIf strStrings(1) = "D2" Then
                    lnghBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Cyan)) '//195.11.27 change C1SUB01BDに合せる (前 C1SUB01BD編集前)
                Else
                    If strStrings(1) = "V" Or strStrings(1) = "v" Then
                        If intMachineCal_Sel_SonotaKiki = 1 Then
                            lnghBrush = CreateSolidBrush(RGB(204, 153, 255))
                        Else
                            lnghBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.LightGreen))
                        End If
                    Else
                        '//<水色＞に変更  C1SUB-01BDに合せる
                        lnghBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Cyan)) '//195.11.27 change C1SUB01BDに合せる (前 C1SUB01BD編集前)
                    End If
                End If
                lnghOldBrush = SelectObject(hdc, lnghBrush)

                If gintPointDrawSw = 1 Then
                    Debug.Print(gintPointDrawSw)
                Else
                    Call Polygon(hdc, ptVertex(0), lngAryIndex + 1)
                End If
                Call SelectObject(hdc, lnghOldBrush)
                Call DeleteObject(lnghBrush)
                Call SelectObject(hdc, lnghOldPen)
                Call DeleteObject(lnghPen)
            End If

            ' For the case flag set from code 37, an arrow is added whose shaft length is half the
            ' side size (Ensyou_Y) and whose start lies half the gap (Ensyou_X) beyond the body
            ' edge opposite the box group: right for 1/10/11, left for 2/20/21, below for 3/30/31
            ' and above for 4/40/41.
            If intMachineCal_Sel_Kyakutai = 1 Then
                Dim intYajirushi_Strokewidth As Integer

                Sankou_kaku = 1 '//ＰＬＡＴＥ　折りたたみ前
                Dim Ensyou_Y As Long
                Dim Ensyou_X As Long
                Dim Ensyou_Haba As Long
                Dim Yajirushi_X As Long
                Dim Yajirushi_Y As Long
                Dim Yajirushi_fp As Long
                Dim Yajirushi_r2 As Long
                Dim Yajirushi_Haba As Long
                Dim Yajirushi_r1 As Long
                Dim Yajirushi_w As Long
                Dim Yajirushi_gainen As Long
                Dim Dpi_y As Integer

                Ensyou_Y = CLng(lngValue4 / 2)
                Ensyou_X = CLng(lngValue3 / 2)
                Ensyou_Haba = CLng(lngValue5 / 2)
                Yajirushi_X = CLng(-lngValue5 / 2)
                Yajirushi_Y = 0
                Yajirushi_fp = 0
                Yajirushi_r2 = CLng(lngValue7 / 2)
                Yajirushi_Haba = CLng(lngValue5 / 2)
                Yajirushi_r1 = 0
                Yajirushi_w = 0
                Yajirushi_gainen = CLng(-lngValue7 / 2)

                ' The GetDeviceCaps value for index 88, divided by 96 and rounded by CInt, scales
                ' the shaft width: a result of 1 gives CInt(2.25) = 2 pixels, a result of 2 gives
                ' CInt(4.5) = 4, since CInt rounds halves to even.
                Dpi_y = CInt(GetDeviceCaps(hdc, 88) / 96)

                intYajirushi_Strokewidth = CInt(1.5 * 1.5 * (1.0 * Dpi_y))

                Ensyou_X = CLng(lngValue3 / 2)


                Select Case lngValue8
                    ' The head apex is point 0 (point 2 copies it), next to the body, and the base
                    ' corners lie 0.3 × Ensyou_Y further out. Example: width 200, gap 40 and side
                    ' 60 give p0 = (120,0), p1 = (150,0), p3 = (129,-9), p4 = (129,9).
                    Case 1, 10, 11
                        ptVertexTate_S(0).X = CInt(Yajirushi_Haba + Ensyou_X)
                        ptVertexTate_S(0).Y = CInt(Yajirushi_r1)

                        ptVertexTate_S(1).X = CInt(Yajirushi_Haba + Ensyou_X + Ensyou_Y)
                        ptVertexTate_S(1).Y = ptVertexTate_S(0).Y

                        ptVertexTate_S(2).X = ptVertexTate_S(0).X
                        ptVertexTate_S(2).Y = ptVertexTate_S(0).Y

                        ptVertexTate_S(3).X = CInt(ptVertexTate_S(0).X + (Ensyou_Y * 0.3))
                        ptVertexTate_S(3).Y = CInt(ptVertexTate_S(1).Y - (Ensyou_Y * 0.3))
                        ptVertexTate_S(4).X = CInt(ptVertexTate_S(0).X + (Ensyou_Y * 0.3))
                        ptVertexTate_S(4).Y = CInt(ptVertexTate_S(1).Y + (Ensyou_Y * 0.3))
                    Case 2, 20, 21
                        ptVertexTate_S(0).X = CInt(Yajirushi_X - Ensyou_X)
                        ptVertexTate_S(0).Y = CInt(Yajirushi_Y)

                        ptVertexTate_S(1).X = CInt(Yajirushi_X - Ensyou_X - Ensyou_Y)
                        ptVertexTate_S(1).Y = ptVertexTate_S(0).Y

                        ptVertexTate_S(2).X = ptVertexTate_S(0).X
                        ptVertexTate_S(2).Y = ptVertexTate_S(0).Y

                        ptVertexTate_S(3).X = CInt(ptVertexTate_S(0).X - (Ensyou_Y * 0.3))
                        ptVertexTate_S(3).Y = CInt(ptVertexTate_S(1).Y - (Ensyou_Y * 0.3))
                        ptVertexTate_S(4).X = CInt(ptVertexTate_S(0).X - (Ensyou_Y * 0.3))
                        ptVertexTate_S(4).Y = CInt(ptVertexTate_S(1).Y + (Ensyou_Y * 0.3))

                    ' Vertical cases use Yajirushi_gainen (minus half the height) or Yajirushi_r2
                    ' (plus half the height) as the edge, so the arrow stands on the bottom or top
                    ' edge, apex toward the body.
                    Case 3, 30, 31
                        ptVertexTate_S(0).X = CInt(Yajirushi_w)
                        ptVertexTate_S(0).Y = CInt(Yajirushi_gainen - Ensyou_X)

                        ptVertexTate_S(1).X = ptVertexTate_S(0).X
                        ptVertexTate_S(1).Y = CInt(Yajirushi_gainen - Ensyou_X - Ensyou_Y)

                        ptVertexTate_S(2).X = ptVertexTate_S(0).X
                        ptVertexTate_S(2).Y = ptVertexTate_S(0).Y

                        ptVertexTate_S(3).X = CInt(ptVertexTate_S(1).X + (Ensyou_Y * 0.3))
                        ptVertexTate_S(3).Y = CInt(ptVertexTate_S(0).Y - (Ensyou_Y * 0.3))
                        ptVertexTate_S(4).X = CInt(ptVertexTate_S(1).X - (Ensyou_Y * 0.3))
                        ptVertexTate_S(4).Y = CInt(ptVertexTate_S(0).Y - (Ensyou_Y * 0.3))

                    Case 4, 40, 41
                        ptVertexTate_S(0).X = CInt(Yajirushi_fp)
                        ptVertexTate_S(0).Y = CInt(Yajirushi_r2 + Ensyou_X)

                        ptVertexTate_S(1).X = ptVertexTate_S(0).X
                        ptVertexTate_S(1).Y = CInt(Yajirushi_r2 + Ensyou_X + Ensyou_Y)

                        ptVertexTate_S(2).X = ptVertexTate_S(0).X
                        ptVertexTate_S(2).Y = ptVertexTate_S(0).Y

                        ptVertexTate_S(3).X = CInt(ptVertexTate_S(1).X + (Ensyou_Y * 0.3))
                        ptVertexTate_S(3).Y = CInt(ptVertexTate_S(0).Y + (Ensyou_Y * 0.3))
                        ptVertexTate_S(4).X = CInt(ptVertexTate_S(1).X - (Ensyou_Y * 0.3))
                        ptVertexTate_S(4).Y = CInt(ptVertexTate_S(0).Y + (Ensyou_Y * 0.3))

                End Select

                '//100620
                For i = 0 To 4
                    ptVertexTate_S(i).X = m2tW(ptVertexTate_S(i).X)
                    ptVertexTate_S(i).Y = m2tH(ptVertexTate_S(i).Y)

                    dblLength(i) = System.Math.Sqrt(ptVertexTate_S(i).X ^ 2 + ptVertexTate_S(i).Y ^ 2)
                    dblRadian(i) = Atn2(CDblSafty(ptVertexTate_S(i).Y), CDblSafty(ptVertexTate_S(i).X))

                    ptVertexTate_S(i).X = CInt(m2tX(lngValue1) + dblLength(i) * System.Math.Cos(dblRadian(i) + lngValue6 * 3.141592 / 180))
                    ptVertexTate_S(i).Y = CInt(m2tY(lngValue2) - dblLength(i) * System.Math.Sin(dblRadian(i) + lngValue6 * 3.141592 / 180))
                Next ' /100620

                ' The shaft is drawn as a single thick line from point 0 to point 1; the head is
                ' filled separately below with a one-pixel pen.
                lnghPen = CreatePen(0, intYajirushi_Strokewidth, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
                lnghOldPen = SelectObject(hdc, lnghPen)

                MoveToEx(hdc, ptVertexTate_S(0).X, ptVertexTate_S(0).Y, ptVertexTate_S(5))
                LineTo(hdc, ptVertexTate_S(1).X, ptVertexTate_S(1).Y)

                Call SelectObject(hdc, lnghOldPen)
                Call DeleteObject(lnghPen)

                lnghPen = CreatePen(0, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
                lnghOldPen = SelectObject(hdc, lnghPen)

                lnghBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
                lnghOldBrush = SelectObject(hdc, lnghBrush)

                ' Polygon starts at point 2 and takes three points (2, 3, 4), so it never includes
                ' the shaft start point 0.
                Call Polygon(hdc, ptVertexTate_S(2), 3)

                Call SelectObject(hdc, lnghOldBrush)
                Call DeleteObject(lnghBrush)

                Call SelectObject(hdc, lnghOldPen)
                Call DeleteObject(lnghPen)
            End If

        ElseIf intMachineCal_Sel_Air_RAC = 1 Then
            '//Nothing Do procedure

        ElseIf lngValue3 > 0 And lngValue4 > 0 Then

            ptVertex_S(0).X = CInt(lngValue5 / 2)
            ptVertex_S(0).Y = CInt(lngValue4 / 2)
            ptVertex_S(1).X = CInt(lngValue5 / 2 + lngValue3)
            ptVertex_S(1).Y = CInt(lngValue4 / 2)

            ptVertex_S(2).X = CInt(lngValue5 / 2 + lngValue3)
            ptVertex_S(2).Y = CInt(-lngValue4 / 2)
            ptVertex_S(3).X = CInt(lngValue5 / 2)
            ptVertex_S(3).Y = CInt(-lngValue4 / 2)
            lngAryIndex = 3
            intVertex = 3

            For i = 0 To intVertex
                ptVertex_S(i).X = m2tW(ptVertex_S(i).X)
                ptVertex_S(i).Y = m2tH(ptVertex_S(i).Y)
                dblLength(i) = System.Math.Sqrt(ptVertex_S(i).X ^ 2 + ptVertex_S(i).Y ^ 2)
                dblRadian(i) = Atn2(CDblSafty(ptVertex_S(i).Y), CDblSafty(ptVertex_S(i).X))
                ptVertex_S(i).X = CInt(m2tX(lngValue1) + dblLength(i) * System.Math.Cos(dblRadian(i) + lngValue6 * 3.141592 / 180))
                ptVertex_S(i).Y = CInt(m2tY(lngValue2) - dblLength(i) * System.Math.Sin(dblRadian(i) + lngValue6 * 3.141592 / 180))
            Next

            lnghPen = CreatePen(0, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
            lnghOldPen = SelectObject(hdc, lnghPen)

            ' The extension box uses only three colours: cyan for a split result of 1, light green
            ' for "V"/"v" and cyan otherwise.
            If intMachineCal_Sel = 1 Then
                '//ZIAの場合
                lnghBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Cyan)) '//Cyan
            ElseIf strStrings(1) = "V" Or strStrings(1) = "v" Then
                lnghBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.LightGreen)) '//LightGreen
            Else
                lnghBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Cyan)) '//Cyan
            End If
            lnghOldBrush = SelectObject(hdc, lnghBrush)

            If gintPointDrawSw = 1 Then
                Debug.Print(gintPointDrawSw)
            Else
                Call Polygon(hdc, ptVertex_S(0), lngAryIndex + 1)
            End If
            Call SelectObject(hdc, lnghOldBrush)
            Call DeleteObject(lnghBrush)

            Call SelectObject(hdc, lnghOldPen)
            Call DeleteObject(lnghPen)
        ElseIf lngValue8 >= 100 And lngValue3 > 0 And lngValue4 = 0 Then
            Dim lngValue3Temp As Long '//1008.3 Change {後}             '//コンデンサーの描画　
            Dim Sankou_ten_S As Short
            Dim aryTemp() As Short

            lngValue3Temp = lngValue3 '//lngValue3だとスピードが遅いため(上側置けコンデンサー用コネクター)
            Sankou_ten_S = 0
            ptVertex_S(0).X = ptVertex(4).X
            ptVertex_S(0).Y = ptVertex(4).Y

            ptVertex_S(1).X = ptVertex(5).X
            ptVertex_S(1).Y = ptVertex(5).Y

            Sankou_ten_S = 0
            ReDim aryTemp(3)
            Sankou_ten = 0
            ' If either connector endpoint coincides with a rotated body corner, the line would
            ' lie on the border, so the alternative tenth-line (points 6–7) is drawn instead.
            For i = 0 To intVertex
                Sankou_ten = 0
                Do
                    If ptVertex_S(i).X = ptVertex(Sankou_ten).X And ptVertex_S(i).Y = ptVertex(Sankou_ten).Y Then
                        Sankou_ten_S = 1
                        aryTemp(Sankou_ten) = 1
                    End If
                    Sankou_ten = Sankou_ten + 1
                Loop Until Sankou_ten > 3
            Next
            If Sankou_ten_S = 1 Then
                ptVertex_S(0).X = ptVertex(6).X
                ptVertex_S(0).Y = ptVertex(6).Y
                ptVertex_S(1).X = ptVertex(7).X
                ptVertex_S(1).Y = ptVertex(7).Y
            End If

            lngAryIndex = 1
            intVertex = 1

            '//もし、ファイル初期データが設置組合せ記号「左」で寸度　基本幅（終点）が指定してある場合、移動へ。
            lnghPen = CreatePen(0, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
            lnghOldPen = SelectObject(hdc, lnghPen)

            If gintPointDrawSw = 1 Then
            Else
                Call Polygon(hdc, ptVertex_S(0), lngAryIndex + 1)
            End If
            Call SelectObject(hdc, lnghOldPen)
            Call DeleteObject(lnghPen)

            lngValue3 = lngValue3Temp '//1008.2 change

        End If
        ' For the case flag set from code 13, a vertical arrow stands above the body: it starts
        ' one tenth of the width above the top edge and is half the width long, with its apex at
        ' the far end. Example: width 200 and height 100 give p0 = (0,70), p1 = (0,170) and base
        ' corners (±30, 140).
        If intMachineCal_Sel_UnitKoudo_Ten = 1 Then
            Dim zzDpi_x As Integer
            Dim intNagasa As Long
            Dim intHaba As Long

            Dim intTamahaba_x As Long
            Dim intTamahaba_Y As Long
            Dim intTamahaba_x_1 As Long
            Dim ZZ_X As Long
            Dim intHanni_Tamahaba_x As Long
            Dim intHanni_Tamahaba_Y As Long
            Dim hanni_Yajirusi As Long
            Dim Yajirushi_Haba As Long
            Dim Yajirushi_Pitch As Long
            Dim intStrokewidth As Integer


            Sankou_kaku = 1

            intNagasa = CLng(lngValue5 / 2)
            intHaba = CLng(lngValue5 / 10)

            intTamahaba_x = CLng(lngValue5 / 2)
            intTamahaba_x_1 = CLng(-lngValue5 / 2)
            intTamahaba_Y = 0

            ZZ_X = 0
            intHanni_Tamahaba_x = CLng(lngValue7 / 2)
            intHanni_Tamahaba_Y = CLng(lngValue5 / 2)
            hanni_Yajirusi = 0
            Yajirushi_Haba = 0
            Yajirushi_Pitch = CLng(-lngValue7 / 2)

            ' Same stroke-width rule as the arrow above, based on the GetDeviceCaps value for
            ' index 88 divided by 96.
            zzDpi_x = CInt(GetDeviceCaps(hdc, 88) / 96)
            intStrokewidth = CInt(1.5 * 1.5 * (1.0 * zzDpi_x))

            intHaba = CLng(lngValue5 / 10)
            ptVertexTate_S(0).X = CInt(ZZ_X)
            ptVertexTate_S(0).Y = CInt(intHanni_Tamahaba_x + intHaba)

            ptVertexTate_S(1).X = ptVertexTate_S(0).X
            ptVertexTate_S(1).Y = CInt(intHanni_Tamahaba_x + intHaba + intNagasa)

            ptVertexTate_S(2).X = ptVertexTate_S(1).X
            ptVertexTate_S(2).Y = ptVertexTate_S(1).Y

            ptVertexTate_S(3).X = CInt(ptVertexTate_S(1).X + (intNagasa * 0.3))
            ptVertexTate_S(3).Y = CInt(ptVertexTate_S(0).Y + (intNagasa * 0.7))
            ptVertexTate_S(4).X = CInt(ptVertexTate_S(1).X - (intNagasa * 0.3))
            ptVertexTate_S(4).Y = CInt(ptVertexTate_S(0).Y + (intNagasa * 0.7))

            For i = 0 To 4
                ptVertexTate_S(i).X = m2tW(ptVertexTate_S(i).X)
                ptVertexTate_S(i).Y = m2tH(ptVertexTate_S(i).Y)

                dblLength(i) = System.Math.Sqrt(ptVertexTate_S(i).X ^ 2 + ptVertexTate_S(i).Y ^ 2)
                dblRadian(i) = Atn2(CDblSafty(ptVertexTate_S(i).Y), CDblSafty(ptVertexTate_S(i).X))

                ptVertexTate_S(i).X = CInt(m2tX(lngValue1) + dblLength(i) * System.Math.Cos(dblRadian(i) + lngValue6 * 3.141592 / 180))
                ptVertexTate_S(i).Y = CInt(m2tY(lngValue2) - dblLength(i) * System.Math.Sin(dblRadian(i) + lngValue6 * 3.141592 / 180))

            Next

            lnghPen = CreatePen(0, intStrokewidth, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
            lnghOldPen = SelectObject(hdc, lnghPen)

            MoveToEx(hdc, ptVertexTate_S(0).X, ptVertexTate_S(0).Y, ptVertexTate_S(5))
            LineTo(hdc, ptVertexTate_S(1).X, ptVertexTate_S(1).Y)

            Call SelectObject(hdc, lnghOldPen)
            Call DeleteObject(lnghPen)
            lnghPen = CreatePen(0, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))

            lnghOldPen = SelectObject(hdc, lnghPen)
            lnghBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))

            lnghOldBrush = SelectObject(hdc, lnghBrush)

            Call Polygon(hdc, ptVertexTate_S(2), 3)

            Call SelectObject(hdc, lnghOldBrush)
            Call DeleteObject(lnghBrush)
            Call SelectObject(hdc, lnghOldPen)
            Call DeleteObject(lnghPen)

        End If
        ' For AirRAC, a horizontal arrow points away from the left edge: it starts lngValue3
        ' beyond that edge, is lngValue4 long and has its apex at the far end. Example: width 200,
        ' gap 20 and length 50 give p0 = (-120,0), p1 = (-170,0) and a base at X = -155 with Y =
        ' ±15.
        If intMachineCal_Sel_Air_RAC = 1 Then
            Dim zzDpi_x As Integer
            Dim intNagasa As Long
            Dim intHaba As Long

            Dim intTamahaba_x As Long
            Dim intTamahaba_Y As Long
            Dim intTamahaba_x_1 As Long
            Dim ZZ_X As Long
            Dim intHanni_Tamahaba_x As Long
            Dim intHanni_Tamahaba_Y As Long
            Dim hanni_Yajirusi As Long
            Dim Yajirushi_Haba As Long
            Dim Yajirushi_Pitch As Long
            Dim intStrokewidth As Integer

            Sankou_kaku = 1 '//ＰＬＡＴＥ　折りたたみ前

            intNagasa = lngValue4
            intHaba = lngValue3
            intTamahaba_x = CLng(lngValue5 / 2)

            intTamahaba_x_1 = CLng(-lngValue5 / 2)
            intTamahaba_Y = 0

            ZZ_X = 0
            intHanni_Tamahaba_x = CLng(lngValue7 / 2)
            intHanni_Tamahaba_Y = CLng(lngValue5 / 2)
            hanni_Yajirusi = 0
            Yajirushi_Haba = 0
            Yajirushi_Pitch = CLng(-lngValue7 / 2)

            zzDpi_x = CInt(GetDeviceCaps(hdc, 88) / 96)
            intStrokewidth = CInt(1.5 * 1.5 * (1.0 * zzDpi_x))

            ptVertexTate_S(0).X = CInt(intTamahaba_x_1 - intHaba)
            ptVertexTate_S(0).Y = CInt(intTamahaba_Y)

            ptVertexTate_S(1).X = CInt(intTamahaba_x_1 - intHaba - intNagasa)
            ptVertexTate_S(1).Y = ptVertexTate_S(0).Y

            ptVertexTate_S(2).X = ptVertexTate_S(1).X
            ptVertexTate_S(2).Y = ptVertexTate_S(1).Y

            ptVertexTate_S(3).X = CInt(ptVertexTate_S(0).X - (intNagasa * 0.7))
            ptVertexTate_S(3).Y = CInt(ptVertexTate_S(1).Y - (intNagasa * 0.3))
            ptVertexTate_S(4).X = CInt(ptVertexTate_S(0).X - (intNagasa * 0.7))
            ptVertexTate_S(4).Y = CInt(ptVertexTate_S(1).Y + (intNagasa * 0.3))

            For i = 0 To 4
                ptVertexTate_S(i).X = m2tW(ptVertexTate_S(i).X)
                ptVertexTate_S(i).Y = m2tH(ptVertexTate_S(i).Y)

                dblLength(i) = System.Math.Sqrt(ptVertexTate_S(i).X ^ 2 + ptVertexTate_S(i).Y ^ 2)
                dblRadian(i) = Atn2(CDblSafty(ptVertexTate_S(i).Y), CDblSafty(ptVertexTate_S(i).X))

                ptVertexTate_S(i).X = CInt(m2tX(lngValue1) + dblLength(i) * System.Math.Cos(dblRadian(i) + lngValue6 * 3.141592 / 180))
                ptVertexTate_S(i).Y = CInt(m2tY(lngValue2) - dblLength(i) * System.Math.Sin(dblRadian(i) + lngValue6 * 3.141592 / 180))

            Next

            lnghPen = CreatePen(0, intStrokewidth, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
            lnghOldPen = SelectObject(hdc, lnghPen)

            MoveToEx(hdc, ptVertexTate_S(0).X, ptVertexTate_S(0).Y, ptVertexTate_S(5))
            LineTo(hdc, ptVertexTate_S(1).X, ptVertexTate_S(1).Y)

            Call SelectObject(hdc, lnghOldPen)
            Call DeleteObject(lnghPen)

            lnghPen = CreatePen(0, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))

            lnghOldPen = SelectObject(hdc, lnghPen)
            lnghBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))

            lnghOldBrush = SelectObject(hdc, lnghBrush)

            Call Polygon(hdc, ptVertexTate_S(2), 3)

            Call SelectObject(hdc, lnghOldBrush)
            Call DeleteObject(lnghBrush)
            Call SelectObject(hdc, lnghOldPen)
            Call DeleteObject(lnghPen)
        End If

        ' The RA points are rotated about the raw lngValue1/lngValue2 in local units, without the
        ' m2t conversions the outline uses, so they stay in the same coordinate space as the
        ' placement values.
        For i = 0 To intFaceCnt_L - 1
            dblLength(i) = System.Math.Sqrt(ptLRA(i).X ^ 2 + ptLRA(i).Y ^ 2)
            dblRadian(i) = Atn2(CDblSafty(ptLRA(i).Y), CDblSafty(ptLRA(i).X))
            ptLRA(i).X = CInt(lngValue1 + dblLength(i) * System.Math.Cos(dblRadian(i) + lngValue6 * 3.141592 / 180))
            ptLRA(i).Y = CInt(lngValue2 - dblLength(i) * System.Math.Sin(dblRadian(i) + lngValue6 * 3.141592 / 180))
        Next
        '//60点の寸度
        For i = 0 To intFaceCnt_L - 1
            ptLz(i).X = m2tW(ptLz(i).X)
            ptLz(i).Y = m2tH(ptLz(i).Y)
            dblLength(i) = System.Math.Sqrt(ptLz(i).X ^ 2 + ptLz(i).Y ^ 2)
            dblRadian(i) = Atn2(CDblSafty(ptLz(i).Y), CDblSafty(ptLz(i).X))
            ptLz(i).X = CInt(m2tX(lngValue1) + dblLength(i) * System.Math.Cos(dblRadian(i) + lngValue6 * 3.141592 / 180))
            ptLz(i).Y = CInt(m2tY(lngValue2) - dblLength(i) * System.Math.Sin(dblRadian(i) + lngValue6 * 3.141592 / 180))
        Next

        ' Hands out the computed points in slot order: each non-blank slot whose face starts with
        ' "L" takes the next point. This matches the order the points were computed in, so slot k
        ' keeps its own point in RAPointWork and zPointWork.
        Sankou_ten = 0
        For i = 0 To 20
            If Trim(ConPointWork(i).Face) <> "" Then
                If AnsiLeftB(ConPointWork(i).Face, 1) = "L" Then
                    RAPointWork(i).X = ptLRA(Sankou_ten).X
                    RAPointWork(i).Y = ptLRA(Sankou_ten).Y

                    zPointWork(i).X = ptLz(Sankou_ten).X
                    zPointWork(i).Y = ptLz(Sankou_ten).Y
                    Sankou_ten = Sankou_ten + 1
                End If
            End If
        Next
        '//面記号数詞表面数
        For i = 0 To intFaceCnt_U - 1
            dblLength(i) = System.Math.Sqrt(ptURA(i).X ^ 2 + ptURA(i).Y ^ 2)
            dblRadian(i) = Atn2(CDblSafty(ptURA(i).Y), CDblSafty(ptURA(i).X))
            ptURA(i).X = CInt(lngValue1 + dblLength(i) * System.Math.Cos(dblRadian(i) + lngValue6 * 3.141592 / 180))
            ptURA(i).Y = CInt(lngValue2 - dblLength(i) * System.Math.Sin(dblRadian(i) + lngValue6 * 3.141592 / 180))
        Next

        For i = 0 To intFaceCnt_U - 1
            ptUz(i).X = m2tW(ptUz(i).X)
            ptUz(i).Y = m2tH(ptUz(i).Y)
            dblLength(i) = System.Math.Sqrt(ptUz(i).X ^ 2 + ptUz(i).Y ^ 2)
            dblRadian(i) = Atn2(CDblSafty(ptUz(i).Y), CDblSafty(ptUz(i).X))
            ptUz(i).X = CInt(m2tX(lngValue1) + dblLength(i) * System.Math.Cos(dblRadian(i) + lngValue6 * 3.141592 / 180))
            ptUz(i).Y = CInt(m2tY(lngValue2) - dblLength(i) * System.Math.Sin(dblRadian(i) + lngValue6 * 3.141592 / 180))
        Next

        Sankou_ten = 0
        For i = 0 To 20
            If Trim(ConPointWork(i).Face) <> "" Then
                If AnsiLeftB(ConPointWork(i).Face, 1) = "U" Then
                    RAPointWork(i).X = ptURA(Sankou_ten).X
                    RAPointWork(i).Y = ptURA(Sankou_ten).Y

                    zPointWork(i).X = ptUz(Sankou_ten).X
                    zPointWork(i).Y = ptUz(Sankou_ten).Y
                    Sankou_ten = Sankou_ten + 1
                End If
            End If
        Next
        '//面記号数詞表面数
        For i = 0 To intFaceCnt_R - 1
            dblLength(i) = System.Math.Sqrt(ptRRA(i).X ^ 2 + ptRRA(i).Y ^ 2)
            dblRadian(i) = Atn2(CDblSafty(ptRRA(i).Y), CDblSafty(ptRRA(i).X))
            ptRRA(i).X = CInt(lngValue1 + dblLength(i) * System.Math.Cos(dblRadian(i) + lngValue6 * 3.141592 / 180))
            ptRRA(i).Y = CInt(lngValue2 - dblLength(i) * System.Math.Sin(dblRadian(i) + lngValue6 * 3.141592 / 180))
        Next

        For i = 0 To intFaceCnt_R - 1
            ptRz(i).X = m2tW(ptRz(i).X)
            ptRz(i).Y = m2tH(ptRz(i).Y)
            dblLength(i) = System.Math.Sqrt(ptRz(i).X ^ 2 + ptRz(i).Y ^ 2)
            dblRadian(i) = Atn2(CDblSafty(ptRz(i).Y), CDblSafty(ptRz(i).X))
            ptRz(i).X = CInt(m2tX(lngValue1) + dblLength(i) * System.Math.Cos(dblRadian(i) + lngValue6 * 3.141592 / 180))
            ptRz(i).Y = CInt(m2tY(lngValue2) - dblLength(i) * System.Math.Sin(dblRadian(i) + lngValue6 * 3.141592 / 180))
        Next
        Sankou_ten = 0
        For i = 0 To 20
            If Trim(ConPointWork(i).Face) <> "" Then
                If AnsiLeftB(ConPointWork(i).Face, 1) = "R" Then
                    RAPointWork(i).X = ptRRA(Sankou_ten).X
                    RAPointWork(i).Y = ptRRA(Sankou_ten).Y

                    zPointWork(i).X = ptRz(Sankou_ten).X
                    zPointWork(i).Y = ptRz(Sankou_ten).Y
                    Sankou_ten = Sankou_ten + 1
                End If
            End If
        Next
        '//面記号数詞表面数
        For i = 0 To intFaceCnt_D - 1
            dblLength(i) = System.Math.Sqrt(ptDRA(i).X ^ 2 + ptDRA(i).Y ^ 2)
            dblRadian(i) = Atn2(CDblSafty(ptDRA(i).Y), CDblSafty(ptDRA(i).X))
            ptDRA(i).X = CInt(lngValue1 + dblLength(i) * System.Math.Cos(dblRadian(i) + lngValue6 * 3.141592 / 180))
            ptDRA(i).Y = CInt(lngValue2 - dblLength(i) * System.Math.Sin(dblRadian(i) + lngValue6 * 3.141592 / 180))
        Next

        For i = 0 To intFaceCnt_D - 1
            ptDz(i).X = m2tW(ptDz(i).X)
            ptDz(i).Y = m2tH(ptDz(i).Y)
            dblLength(i) = System.Math.Sqrt(ptDz(i).X ^ 2 + ptDz(i).Y ^ 2)
            dblRadian(i) = Atn2(CDblSafty(ptDz(i).Y), CDblSafty(ptDz(i).X))
            ptDz(i).X = CInt(m2tX(lngValue1) + dblLength(i) * System.Math.Cos(dblRadian(i) + lngValue6 * 3.141592 / 180))
            ptDz(i).Y = CInt(m2tY(lngValue2) - dblLength(i) * System.Math.Sin(dblRadian(i) + lngValue6 * 3.141592 / 180))
        Next
        Sankou_ten = 0
        For i = 0 To 20
            If Trim(ConPointWork(i).Face) <> "" Then
                If AnsiLeftB(ConPointWork(i).Face, 1) = "D" Then
                    RAPointWork(i).X = ptDRA(Sankou_ten).X
                    RAPointWork(i).Y = ptDRA(Sankou_ten).Y

                    zPointWork(i).X = ptDz(Sankou_ten).X
                    zPointWork(i).Y = ptDz(Sankou_ten).Y
                    Sankou_ten = Sankou_ten + 1
                End If
            End If
        Next
        '//面記号数詞表面数
        For i = 0 To intFaceCnt_C - 1
            dblLength(i) = System.Math.Sqrt(ptCRA(i).X ^ 2 + ptCRA(i).Y ^ 2)
            dblRadian(i) = Atn2(CDblSafty(ptCRA(i).Y), CDblSafty(ptCRA(i).X))
            ptCRA(i).X = CInt(lngValue1 + dblLength(i) * System.Math.Cos(dblRadian(i) + lngValue6 * 3.141592 / 180))
            ptCRA(i).Y = CInt(lngValue2 - dblLength(i) * System.Math.Sin(dblRadian(i) + lngValue6 * 3.141592 / 180))
        Next

        For i = 0 To intFaceCnt_C - 1
            ptCz(i).X = m2tW(ptCz(i).X)
            ptCz(i).Y = m2tH(ptCz(i).Y)
            dblLength(i) = System.Math.Sqrt(ptCz(i).X ^ 2 + ptCz(i).Y ^ 2)
            dblRadian(i) = Atn2(CDblSafty(ptCz(i).Y), CDblSafty(ptCz(i).X))
            ptCz(i).X = CInt(m2tX(lngValue1) + dblLength(i) * System.Math.Cos(dblRadian(i) + lngValue6 * 3.141592 / 180))
            ptCz(i).Y = CInt(m2tY(lngValue2) - dblLength(i) * System.Math.Sin(dblRadian(i) + lngValue6 * 3.141592 / 180))
        Next
        Sankou_ten = 0
        For i = 0 To 20
            If Trim(ConPointWork(i).Face) <> "" Then
                If AnsiLeftB(ConPointWork(i).Face, 1) = "C" Then
                    RAPointWork(i).X = ptCRA(Sankou_ten).X
                    RAPointWork(i).Y = ptCRA(Sankou_ten).Y

                    zPointWork(i).X = ptCz(Sankou_ten).X
                    zPointWork(i).Y = ptCz(Sankou_ten).Y
                    Sankou_ten = Sankou_ten + 1
                End If
            End If
        Next

        ' Writes back the unscaled dimensions saved at the start, so the shared fields are
        ' unchanged for other code and for the next call; DrawKigouBox therefore runs with the
        ' original values.
        lngValue5 = intMachineCal_Hensuu
        lngValue7 = intMachineCal_Y
        lngValue3 = intMachineCal_X
        lngValue4 = intMachineCal_Z
        ' The point-draw switch also suppresses DrawKigouBox, so with it set this call only
        ' updates the connection point arrays and draws nothing of the symbol itself.
        If gintPointDrawSw = 1 Then
            Debug.Print(gintPointDrawSw)
        Else
            DrawKigouBox(hdc) '//点記号の描画
        End If
    End Sub
End Class
