' Draws a grille's air-volume symbol onto a GDI device context, using the shape code, size, centre
' and rotation held in the class's shared fields. The size field is scaled for the drawing. The
' symbol-position field and the shape code then pick the form: a filled circle, or a filled
' rectangle with a stem line and an arrowhead whose direction follows strType. The routine records
' connection points for "L" faces and ends with DrawKigou, or hands the whole job to
' DrawSymbolAir2 when the position field is 0. Every point is rotated about (lngValue1, lngValue2)
' by lngValue6 degrees, and lngValue5 is put back to its entry value before either hand-off.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class Zukei

    '************************************************************************************************
    '　関数名　：DrawSymbolAir3
    '
    '　機能　　：グリル等の風量記号を書く
    '
    '　返り値　：なし
    '
    '　機能説明：
    '
    '　備考　　：
    '************************************************************************************************
    Private Sub DrawSymbolAir3(ByRef hdc As Integer, ByRef strType As String)

        ' Pt holds the single anchor point of the circle forms. DPt and agl hold each vertex's
        ' distance and angle from the symbol centre while it is being rotated.
        Dim Pt(4) As basZumen.POINTAPI
        Dim DPt(4) As Double
        Dim agl(4) As Double

        Dim i As Short
        ' NomalPt is reused in turn for the rectangle, the stem line and the arrowhead. Each stage
        ' writes the indexes it needs before drawing with them.
        Dim NomalPt(4) As basZumen.POINTAPI

        i = 0

        'Determine sizes.

        Dim Pt0 As Short
        Dim PularCntGet As Short
        Dim udtChars() As String
        Dim HPen As Integer
        Dim OldPen As Integer
        Dim HBrush As Integer
        Dim OldBrush As Integer
        Dim intW As Integer

        Dim bolDetailGriru As Boolean       'True:詳細グリル形 False:それ以外

        bolDetailGriru = (L_W.PlanNo = 80)
        If bolDetailGriru = True Then
            ' An empty part number falls through and draws. A part number containing "グリルなし"
            ' suppresses the symbol on this plan unless the shape code is 3. This exit happens
            ' before lngValue5 is touched, so nothing needs restoring.
            If strHinban = "" Then
            ElseIf strHinban.IndexOf("グリルなし") >= 0 Then
                If lngValue7 <> 3 Then
                    Exit Sub
                End If
            End If
        End If

        Dim saveValue5 As Integer

        ' lngValue5 is a shared field. It is scaled below only for this drawing, and this copy is
        ' written back before DrawSymbolAir2 or DrawKigou reads it.
        saveValue5 = lngValue5

        ' A zero factor is treated as 1, and the field itself keeps the 1 afterwards.
        If sngValue9 = 0 Then
            sngValue9 = 1
        End If

        ' Example: lngValue5 = 200, sngValue9 = 1.5 and Scale_S = 2 give 300 and then 600. A
        ' Scale_S of 1 or less leaves the size unchanged.
        lngValue5 = lngValue5 * sngValue9
        If Scale_S > 1 Then
            lngValue5 = lngValue5 * Scale_S     '2008/09/18
        End If


        i = lngValue7               'Get previous shape.
        If i = 3 Then
        End If
        ReDim udtChars(-1)              'Clear array.
        PularCntGet = 0
        Dim lngChar As Short
        ' Splits strStrings into comma fields. The flag is set only when there are at least four
        ' fields, which keeps the index-3 read in range. Either the "ﾗｲﾝ形" marker in field 3 or
        ' "a" in field 1 sets it.
        lngChar = basCommon.SplitStringByDelimiter(strStrings, udtChars, ",")
        If lngChar > 3 Then
            If udtChars(3).IndexOf("ﾗｲﾝ形") > 0 Then
                PularCntGet = 1
            End If
            If udtChars(1) = "a" Then
                PularCntGet = 1
            End If
        End If
        ' Position 0 delegates to DrawSymbolAir2 with the unscaled size. Both branches do the same
        ' thing, so the flag has no effect here.
        Select Case CShort(lngKigouPos)
            Case 0
                If PularCntGet = 1 Then
                    lngValue5 = saveValue5
                    Call DrawSymbolAir2(hdc, strType)
                Else
                    lngValue5 = saveValue5
                    Call DrawSymbolAir2(hdc, strType)
                End If
            Case Else
                ' Shape code 1 draws a single filled circle, centred half the symbol size to one
                ' side of the centre and rotated with it.
                If i = 1 Then
                    HPen = CreatePen(0, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))   'Create pen.
                    OldPen = SelectObject(hdc, HPen)

                    Select Case strType
                        Case "Out"
                            ' The fill depends on strType: "Out" is blue, "Fan" is white and
                            ' anything else is pink.
                            HBrush = CreateSolidBrush(RGB(0, 102, 255))
                        Case "Fan"
                            HBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White))
                        Case Else
                            HBrush = CreateSolidBrush(RGB(255, 139, 205))
                    End Select
                    OldBrush = SelectObject(hdc, HBrush)
                    Pt0 = 0
                    ' The anchor starts in model units on the negative x axis, so before rotation
                    ' it lies left of the centre.
                    Pt(0).X = (-lngValue5) / 2
                    Pt(0).Y = 0


                    For Pt0 = 0 To 0                      'Create vertexes of polygon.

                        ' The offset is converted to device units before rotation, because the
                        ' rotation result is added to the device-space centre.
                        Pt(Pt0).X = m2tW(Pt(Pt0).X)
                        Pt(Pt0).Y = m2tH(Pt(Pt0).Y)

                        ' Each point is turned into polar form and its angle is advanced by
                        ' lngValue6 degrees. The y term is subtracted because device y grows
                        ' downward. Example: offset (-50, 0) with lngValue6 = 90 gives distance 50
                        ' and angle π. The new angle is 3π/2, so the point lands at the centre's X
                        ' and 50 below it on screen.
                        DPt(Pt0) = Math.Sqrt((Pt(Pt0).X ^ 2) + (Pt(Pt0).Y ^ 2))
                        agl(Pt0) = Atn2(CDblSafty(Pt(Pt0).Y), CDblSafty(Pt(Pt0).X))
                        Pt(Pt0).X = m2tX(lngValue1) + DPt(Pt0) * Math.Cos(agl(Pt0) + (lngValue6) * 3.141592 / 180)
                        Pt(Pt0).Y = m2tY(lngValue2) - DPt(Pt0) * Math.Sin(agl(Pt0) + (lngValue6) * 3.141592 / 180)

                    Next

                    Dim intDiameter As Integer
                    ' Example: lngValue5 = 300 gives 195.6, which is stored as 196. The circle's
                    ' radius is then m2tW(196 / 3), so the circle spans about 0.435 of the symbol
                    ' size.
                    intDiameter = lngValue5 * 0.652
                    ' The bounding box is the anchor plus or minus the radius. Width and height
                    ' are converted separately, so the circle stays round only if both conversions
                    ' agree.
                    Ellipse(hdc, Pt(0).X - m2tW(intDiameter / 3), Pt(0).Y - m2tH(intDiameter / 3), Pt(0).X + m2tW(intDiameter / 3), Pt(0).Y + m2tH(intDiameter / 3))

                    ' The old pen and brush are selected back before each new object is deleted,
                    ' because GDI will not delete an object while it is selected into a device
                    ' context.
                    SelectObject(hdc, OldBrush)
                    DeleteObject(HBrush)
                    SelectObject(hdc, OldPen)
                    DeleteObject(HPen)

                ElseIf i = 3 Then

                    ' Shape code 3 draws the same circle as code 1, but only "Out" has its own
                    ' fill, so "Fan" is drawn pink here.
                    HPen = CreatePen(0, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))   'Create pen.
                    OldPen = SelectObject(hdc, HPen)

                    Select Case strType
                        Case "Out"
                            HBrush = CreateSolidBrush(RGB(0, 102, 255))
                        Case Else
                            HBrush = CreateSolidBrush(RGB(255, 139, 205))
                    End Select
                    OldBrush = SelectObject(hdc, HBrush)
                    Dim intDiameter As Integer
                    intDiameter = lngValue5 * 0.652
                    Pt0 = 0
                    Pt(0).X = (-lngValue5) / 2
                    Pt(0).Y = 0


                    For Pt0 = 0 To 0                      'Create vertexes of polygon.

                        Pt(Pt0).X = m2tW(Pt(Pt0).X)
                        Pt(Pt0).Y = m2tH(Pt(Pt0).Y)

                        DPt(Pt0) = Math.Sqrt((Pt(Pt0).X ^ 2) + (Pt(Pt0).Y ^ 2))
                        agl(Pt0) = Atn2(CDblSafty(Pt(Pt0).Y), CDblSafty(Pt(Pt0).X))
                        Pt(Pt0).X = m2tX(lngValue1) + DPt(Pt0) * Math.Cos(agl(Pt0) + (lngValue6) * 3.141592 / 180)
                        Pt(Pt0).Y = m2tY(lngValue2) - DPt(Pt0) * Math.Sin(agl(Pt0) + (lngValue6) * 3.141592 / 180)

                    Next


                    Ellipse(hdc, Pt(0).X - m2tW(intDiameter / 3), Pt(0).Y - m2tH(intDiameter / 3), Pt(0).X + m2tW(intDiameter / 3), Pt(0).Y + m2tH(intDiameter / 3))

                    SelectObject(hdc, OldBrush)
                    DeleteObject(HBrush)
                    SelectObject(hdc, OldPen)
                    DeleteObject(HPen)

                ElseIf i = 4 Then

                    ' Shape code 4 starts with a rectangle spanning from 0.8 of the half-size left
                    ' of the centre to the centre, and 0.8 of the half-size above and below.
                    ' Example: lngValue5 = 100 gives x from -0.8·m2tW(50) to 0.
                    NomalPt(0).X = -m2tW(lngValue5 / 2) * 0.8
                    NomalPt(0).Y = -m2tH(lngValue5 / 2) * 0.8

                    NomalPt(1).X = -m2tW(lngValue5 / 2) * 0.8
                    NomalPt(1).Y = m2tH(lngValue5 / 2) * 0.8

                    NomalPt(2).X = 0
                    NomalPt(2).Y = m2tH(lngValue5 / 2) * 0.8

                    NomalPt(3).X = 0
                    NomalPt(3).Y = -m2tH(lngValue5 / 2) * 0.8

                    For Pt0 = 0 To 3


                        ' These vertices are already in device units, so unlike the circle anchor
                        ' they go straight into the rotation.
                        DPt(Pt0) = Math.Sqrt((NomalPt(Pt0).X ^ 2) + (NomalPt(Pt0).Y ^ 2))
                        agl(Pt0) = Atn2(CDblSafty(NomalPt(Pt0).Y), CDblSafty(NomalPt(Pt0).X))
                        NomalPt(Pt0).X = m2tX(lngValue1) + DPt(Pt0) * Math.Cos(agl(Pt0) + (lngValue6) * 3.141592 / 180)
                        NomalPt(Pt0).Y = m2tY(lngValue2) - DPt(Pt0) * Math.Sin(agl(Pt0) + (lngValue6) * 3.141592 / 180)

                    Next


                    HPen = CreatePen(0, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))    'Create pen.
                    OldPen = SelectObject(hdc, HPen)

                    Select Case strType
                        Case "Out"
                            HBrush = CreateSolidBrush(RGB(0, 102, 255))
                        Case Else
                            HBrush = CreateSolidBrush(RGB(255, 139, 205))
                    End Select
                    OldBrush = SelectObject(hdc, HBrush)

                    Polygon(hdc, NomalPt(0), 4)

                    SelectObject(hdc, OldBrush)
                    DeleteObject(HBrush)
                    SelectObject(hdc, OldPen)
                    DeleteObject(HPen)


                    Dim letterPenSize As Integer
                    Dim mod_Renamed As Integer
                    ' The DPI ratio is stored as an integer, so 96 DPI gives 1 and 192 DPI gives
                    ' 2. The stem pen width is then CInt(2.25 × ratio): 2 at 96 DPI and 4 at 192
                    ' DPI, because CInt rounds 4.5 to even.
                    mod_Renamed = GetDeviceCaps(hdc, LOGPIXELSX) / 96     'Get DPI.
                    letterPenSize = CInt(1.5 * 1.5 * (1.0 * mod_Renamed))

                    HPen = CreatePen(0, letterPenSize, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
                    OldPen = SelectObject(hdc, HPen)


                    ' The stem runs from the centre along +x for 0.8 of the converted full size,
                    ' on the opposite side from the rectangle.
                    intW = lngValue5
                    NomalPt(0).X = 0
                    NomalPt(0).Y = 0

                    NomalPt(1).X = m2tW(intW) * 0.8
                    NomalPt(1).Y = 0



                    For Pt0 = 0 To 1                         'Create vertexes of polygon.

                        DPt(Pt0) = Math.Sqrt((NomalPt(Pt0).X ^ 2) + (NomalPt(Pt0).Y ^ 2))
                        agl(Pt0) = Atn2(CDblSafty(NomalPt(Pt0).Y), CDblSafty(NomalPt(Pt0).X))
                        NomalPt(Pt0).X = m2tX(lngValue1) + DPt(Pt0) * Math.Cos(agl(Pt0) + (lngValue6) * 3.141592 / 180)
                        NomalPt(Pt0).Y = m2tY(lngValue2) - DPt(Pt0) * Math.Sin(agl(Pt0) + (lngValue6) * 3.141592 / 180)


                    Next

                    ' MoveToEx writes the previous current position into NomalPt(3). That slot is
                    ' not read again before it is overwritten.
                    MoveToEx(hdc, NomalPt(0).X, NomalPt(0).Y, NomalPt(3))
                    LineTo(hdc, NomalPt(1).X, NomalPt(1).Y)



                    SelectObject(hdc, OldPen)
                    DeleteObject(HPen)

                    ' The arrowhead is filled black with a thin black outline after the thick stem
                    ' pen has been released.
                    HPen = CreatePen(0, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))    'Create pen.
                    OldPen = SelectObject(hdc, HPen)
                    HBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
                    OldBrush = SelectObject(hdc, HBrush)

                    ' For "Out", the tip sits at the full size and the base at 0.75 of it,
                    ' pointing away from the rectangle. Otherwise the tip sits at the centre and
                    ' the base at 0.15 of the size, pointing back toward it. The half-width is 0.2
                    ' of the size either way. Example: size 100 gives an "Out" tip at m2tW(100)
                    ' and a base at m2tW(75).
                    If strType = "Out" Then

                        NomalPt(0).X = m2tW(intW)
                        NomalPt(0).Y = 0
                        NomalPt(1).X = m2tW(lngValue5 / 4 + lngValue5 / 2)
                        ' Vertical offsets here are converted with m2tW, not m2tH.
                        NomalPt(1).Y = m2tW(lngValue5 * 0.2)
                        NomalPt(2).X = m2tW(lngValue5 / 4 + lngValue5 / 2)
                        NomalPt(2).Y = -m2tW(lngValue5 * 0.2)

                    Else
                        NomalPt(0).X = m2tW(0)
                        NomalPt(0).Y = 0
                        NomalPt(1).X = m2tW(lngValue5 / 4 * 0.6)
                        NomalPt(1).Y = m2tW(lngValue5 * 0.2)
                        NomalPt(2).X = m2tW(lngValue5 / 4 * 0.6)
                        NomalPt(2).Y = -m2tW(lngValue5 * 0.2)
                    End If

                    For Pt0 = 0 To 2                        'Create vertexes of polygon.

                        DPt(Pt0) = Math.Sqrt((NomalPt(Pt0).X ^ 2) + (NomalPt(Pt0).Y ^ 2))
                        agl(Pt0) = Atn2(CDblSafty(NomalPt(Pt0).Y), CDblSafty(NomalPt(Pt0).X))
                        NomalPt(Pt0).X = m2tX(lngValue1) + DPt(Pt0) * Math.Cos(agl(Pt0) + (lngValue6) * 3.141592 / 180)
                        NomalPt(Pt0).Y = m2tY(lngValue2) - DPt(Pt0) * Math.Sin(agl(Pt0) + (lngValue6) * 3.141592 / 180)


                    Next

                    Polygon(hdc, NomalPt(0), 3)

                    SelectObject(hdc, OldBrush)
                    DeleteObject(HBrush)
                    SelectObject(hdc, OldPen)
                    DeleteObject(HPen)

                Else
                    ' Every other shape code re-splits strStrings using the same test as above, so
                    ' intWork always equals PularCntGet.
                    Dim udtChars2() As String
                    Dim intWork As Short
                    ReDim udtChars2(-1)              'Clear array.
                    intWork = 0
                    Dim lngChar2 As Short
                    lngChar2 = basCommon.SplitStringByDelimiter(strStrings, udtChars2, ",")
                    If lngChar2 > 3 Then
                        If udtChars2(3).IndexOf("ﾗｲﾝ形") > 0 Then
                            intWork = 1
                        End If
                        If udtChars2(1) = "a" Then
                            intWork = 1
                        End If
                    End If


                    ' When the flag is set, the rectangle is narrower (0.6 of the half-size) and
                    ' taller (the full half-size) than the default 0.8 by 0.8.
                    If intWork = 1 Then

                        NomalPt(0).X = -m2tW(lngValue5 / 2) * 0.6
                        NomalPt(0).Y = -m2tH(lngValue5 / 2) * 1

                        NomalPt(1).X = -m2tW(lngValue5 / 2) * 0.6
                        NomalPt(1).Y = m2tH(lngValue5 / 2) * 1

                        NomalPt(2).X = 0
                        NomalPt(2).Y = m2tH(lngValue5 / 2) * 1

                        NomalPt(3).X = 0
                        NomalPt(3).Y = -m2tH(lngValue5 / 2) * 1

                    Else

                        NomalPt(0).X = -m2tW(lngValue5 / 2) * 0.8
                        NomalPt(0).Y = -m2tH(lngValue5 / 2) * 0.8

                        NomalPt(1).X = -m2tW(lngValue5 / 2) * 0.8
                        NomalPt(1).Y = m2tH(lngValue5 / 2) * 0.8

                        NomalPt(2).X = 0
                        NomalPt(2).Y = m2tH(lngValue5 / 2) * 0.8

                        NomalPt(3).X = 0
                        NomalPt(3).Y = -m2tH(lngValue5 / 2) * 0.8

                    End If



                    For Pt0 = 0 To 3


                        DPt(Pt0) = Math.Sqrt((NomalPt(Pt0).X ^ 2) + (NomalPt(Pt0).Y ^ 2))
                        agl(Pt0) = Atn2(CDblSafty(NomalPt(Pt0).Y), CDblSafty(NomalPt(Pt0).X))
                        NomalPt(Pt0).X = m2tX(lngValue1) + DPt(Pt0) * Math.Cos(agl(Pt0) + (lngValue6) * 3.141592 / 180)
                        NomalPt(Pt0).Y = m2tY(lngValue2) - DPt(Pt0) * Math.Sin(agl(Pt0) + (lngValue6) * 3.141592 / 180)

                    Next


                    HPen = CreatePen(0, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))    'Create pen.
                    OldPen = SelectObject(hdc, HPen)

                    Select Case strType
                        Case "Out"
                            HBrush = CreateSolidBrush(RGB(0, 102, 255))
                        Case Else
                            HBrush = CreateSolidBrush(RGB(255, 139, 205))
                    End Select
                    OldBrush = SelectObject(hdc, HBrush)

                    Polygon(hdc, NomalPt(0), 4)

                    SelectObject(hdc, OldBrush)
                    DeleteObject(HBrush)
                    SelectObject(hdc, OldPen)
                    DeleteObject(HPen)


                    Dim letterPenSize As Integer
                    Dim mod_Renamed As Integer
                    mod_Renamed = GetDeviceCaps(hdc, LOGPIXELSX) / 96     'Get DPI.
                    letterPenSize = CInt(1.5 * 1.5 * (1.0 * mod_Renamed))

                    HPen = CreatePen(0, letterPenSize, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
                    OldPen = SelectObject(hdc, HPen)


                    ' The stem is 0.8 of the size long. Both strType branches build the same two
                    ' points.
                    intW = lngValue5 * 0.8
                    If strType = "Out" Then

                        NomalPt(0).X = 0
                        NomalPt(0).Y = 0
                        NomalPt(1).X = m2tW(intW)
                        NomalPt(1).Y = 0

                    Else
                        NomalPt(0).X = 0
                        NomalPt(0).Y = 0
                        NomalPt(1).X = m2tW(intW)
                        NomalPt(1).Y = 0
                    End If


                    For Pt0 = 0 To 1                         'Create vertexes of polygon.

                        DPt(Pt0) = Math.Sqrt((NomalPt(Pt0).X ^ 2) + (NomalPt(Pt0).Y ^ 2))
                        agl(Pt0) = Atn2(CDblSafty(NomalPt(Pt0).Y), CDblSafty(NomalPt(Pt0).X))
                        NomalPt(Pt0).X = m2tX(lngValue1) + DPt(Pt0) * Math.Cos(agl(Pt0) + (lngValue6) * 3.141592 / 180)
                        NomalPt(Pt0).Y = m2tY(lngValue2) - DPt(Pt0) * Math.Sin(agl(Pt0) + (lngValue6) * 3.141592 / 180)


                    Next

                    MoveToEx(hdc, NomalPt(0).X, NomalPt(0).Y, NomalPt(3))
                    LineTo(hdc, NomalPt(1).X, NomalPt(1).Y)

                    SelectObject(hdc, OldPen)
                    DeleteObject(HPen)

                    ' Here the black arrowhead gets a white outline, unlike in shape code 4.
                    HPen = CreatePen(0, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White))    'Create pen.
                    OldPen = SelectObject(hdc, HPen)
                    HBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
                    OldBrush = SelectObject(hdc, HBrush)

                    ' For "Out", the tip is at the stem end and the base 0.4 of the size behind
                    ' it. Otherwise the tip is at the centre and the base at 0.3 of the size.
                    ' Example: size 100 gives an "Out" tip at m2tW(80) and a base at m2tW(40).
                    If strType = "Out" Then

                        NomalPt(0).X = m2tW(intW)
                        NomalPt(0).Y = 0
                        NomalPt(1).X = m2tW(intW - lngValue5 * 0.4)
                        NomalPt(1).Y = m2tW(lngValue5 * 0.2)
                        NomalPt(2).X = m2tW(intW - lngValue5 * 0.4)
                        NomalPt(2).Y = -m2tW(lngValue5 * 0.2)

                    Else
                        NomalPt(0).X = m2tW(0)
                        NomalPt(0).Y = 0
                        NomalPt(1).X = m2tW(lngValue5 * 0.3)
                        NomalPt(1).Y = m2tW(lngValue5 * 0.2)
                        NomalPt(2).X = m2tW(lngValue5 * 0.3)
                        NomalPt(2).Y = -m2tW(lngValue5 * 0.2)
                    End If

                    For Pt0 = 0 To 2                        'Create vertexes of polygon.

                        DPt(Pt0) = Math.Sqrt((NomalPt(Pt0).X ^ 2) + (NomalPt(Pt0).Y ^ 2))
                        agl(Pt0) = Atn2(CDblSafty(NomalPt(Pt0).Y), CDblSafty(NomalPt(Pt0).X))
                        NomalPt(Pt0).X = m2tX(lngValue1) + DPt(Pt0) * Math.Cos(agl(Pt0) + (lngValue6) * 3.141592 / 180)
                        NomalPt(Pt0).Y = m2tY(lngValue2) - DPt(Pt0) * Math.Sin(agl(Pt0) + (lngValue6) * 3.141592 / 180)


                    Next

                    Polygon(hdc, NomalPt(0), 3)

                    SelectObject(hdc, OldBrush)
                    DeleteObject(HBrush)
                    SelectObject(hdc, OldPen)
                    DeleteObject(HPen)
                End If


                ' After the form is drawn, the connection point is worked out for every non-zero
                ' position. Pt1 keeps model units and Pt2 holds device units, and only index 0 is
                ' ever filled.
                Dim Pt1(10) As basZumen.POINTAPI
                Dim Pt2(10) As basZumen.POINTAPI
                ' Shape code 4 forces exactly one "L" face, stored in slot 0 of ConPointWork.
                If i = 4 Then
                    intFaceCnt_L = 1
                    ConPointWork(0).Face = "L"
                End If

                If intFaceCnt_L > 0 Then

                    Pt0 = 0
                    Pt1(0).X = (-lngValue5) / 2
                    Pt1(0).Y = 0

                    Pt2(0).X = Pt1(0).X
                    Pt2(0).Y = Pt1(0).Y

                End If

                For Pt0 = 0 To intFaceCnt_L - 1


                    DPt(Pt0) = Math.Sqrt((Pt1(Pt0).X ^ 2) + (Pt1(Pt0).Y ^ 2))
                    agl(Pt0) = Atn2(CDblSafty(Pt1(Pt0).Y), CDblSafty(Pt1(Pt0).X))
                    ' This rotation skips the m2t conversions, so Pt1 stays in model coordinates
                    ' around (lngValue1, lngValue2).
                    Pt1(Pt0).X = (lngValue1 + DPt(Pt0) * Math.Cos(agl(Pt0) + (lngValue6) * 3.141592 / 180))
                    Pt1(Pt0).Y = lngValue2 - DPt(Pt0) * Math.Sin(agl(Pt0) + (lngValue6) * 3.141592 / 180)

                Next

                For Pt0 = 0 To intFaceCnt_L - 1              'Create vertexes of polygon.

                    ' Pt2 is converted to device units first and then rotated about the
                    ' device-space centre, matching the drawn symbol.
                    Pt2(Pt0).X = m2tW(Pt2(Pt0).X)
                    Pt2(Pt0).Y = m2tH(Pt2(Pt0).Y)


                    DPt(Pt0) = Math.Sqrt((Pt2(Pt0).X ^ 2) + (Pt2(Pt0).Y ^ 2))
                    agl(Pt0) = Atn2(CDblSafty(Pt2(Pt0).Y), CDblSafty(Pt2(Pt0).X))
                    Pt2(Pt0).X = m2tX(lngValue1) + DPt(Pt0) * Math.Cos(agl(Pt0) + (lngValue6) * 3.141592 / 180)
                    Pt2(Pt0).Y = m2tY(lngValue2) - DPt(Pt0) * Math.Sin(agl(Pt0) + (lngValue6) * 3.141592 / 180)
                Next


                Dim intCntShori As Short

                '送風、排風、給気
                intCntShori = 0
                ' Slots 0 to 20 are scanned, so the three work arrays must have at least 21
                ' entries. intCntShori stays 0, so every "L" slot receives the same first point.
                For Pt0 = 0 To 20
                    If ConPointWork(Pt0).Face = "L" Then
                        RAPointWork(Pt0).X = Pt1(intCntShori).X
                        RAPointWork(Pt0).Y = Pt1(intCntShori).Y
                        zPointWork(Pt0).X = Pt2(intCntShori).X
                        zPointWork(Pt0).Y = Pt2(intCntShori).Y
                    End If
                Next

                ' Shape code 4 also marks its connection point with a purple circle. The circle
                ' has the same radius as the code 1 and code 3 circles.
                If i = 4 Then

                    HPen = CreatePen(0, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))    'Create pen.
                    OldPen = SelectObject(hdc, HPen)
                    HBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Purple))
                    OldBrush = SelectObject(hdc, HBrush)

                    Pt0 = 0
                    Dim intDiameter As Integer
                    intDiameter = lngValue5 * 0.652
                    Dim shtRadius As Short
                    ' The radius is converted once with m2tW and used for both axes, so this
                    ' circle stays round.
                    shtRadius = m2tW(intDiameter / 3)
                    Ellipse(hdc, (zPointWork(Pt0).X - shtRadius), (zPointWork(Pt0).Y - shtRadius), (zPointWork(Pt0).X + shtRadius), (zPointWork(Pt0).Y + shtRadius))

                    SelectObject(hdc, OldBrush)
                    DeleteObject(HBrush)
                    SelectObject(hdc, OldPen)
                    DeleteObject(HPen)
                End If

                ' Restoring the entry size here means DrawKigou and any later caller see the
                ' unscaled value.
                lngValue5 = saveValue5


                '記号表示
                Call DrawKigou(hdc)
        End Select
    End Sub

End Class
