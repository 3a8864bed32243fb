' Draws one chamber symbol onto a GDI device context and records where its connection points lie.
' The item's size fields are first scaled in place by sngValue9 and by Scale_S. A shape code is
' then taken from the eleventh comma-separated field of strStrings, or 5 when there are exactly
' ten fields, and it selects the outline. The outline is rotated by lngValue6 about lngValue1 and
' lngValue2 and filled with a brush chosen by strColorCodeName. For each face the shape supports,
' offsets are built, rotated once in drawing units and once in screen units, and copied into
' RAPointWork and zPointWork for the matching ConPointWork slots. The sizes are then restored
' before DrawKigouBox runs.
Option Strict Off
Option Explicit On

Imports System.Math

Partial Friend Class Zukei
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws one chamber symbol centred on lngValue1 and lngValue2, rotated by lngValue6 degrees,
    ''' and fills RAPointWork (drawing units) and zPointWork (screen units) for every ConPointWork
    ''' slot. R and Cita hold eight entries and the point arrays hold eleven, so face counts must
    ''' stay within these sizes.
    ''' </summary>
    Private Sub DrawSymbolChanber(ByRef hdc As Integer)
        ' Brush holds the fill handle made by the colour Select Case inside each shape. That shape
        ' selects it for Polygon, reselects the old brush and deletes it before moving on, so no
        ' brush handle outlives its case.
        Dim Brush As Integer
        ' PP starts as the outline's vertex offsets from the centre and, after each rotation loop,
        ' holds absolute screen points for Polygon. Its eight entries fit the octagon, the largest
        ' outline drawn here.
        Dim PP(7) As basZumen.POINTAPI ' 座標を格納するPOINTAPI構造体の配列
        ' R and Cita are scratch polar coordinates shared by every rotation loop. Each loop
        ' recomputes R(K) and Cita(K) from its own array before using them, so no value carries
        ' over from one loop to the next.
        Dim R(7) As Double
        Dim Cita(7) As Double
        ' The shape code starts at 5, the same code the ten-field case sets, so code 5 is the
        ' default outline.
        Dim intAlFlagc As Short = 5
        ' sWork3 starts as an empty array. After the split it holds the comma-separated fields of
        ' strStrings, and only index 10, the shape code, is read from it.
        Dim sWork3(-1) As String
        Dim sWork3c As Short
        ' PenWidth holds the handle returned by CreatePen, not a width. prePen and prebrush keep
        ' the objects that the new pen and brush displace, so they can be put back before the new
        ' handles are deleted.
        Dim PenWidth As Integer
        Dim prePen As Integer
        Dim prebrush As Integer
        Dim lngBuff5 As Integer
        Dim lngBuff7 As Integer
        ' K is the single loop index for every vertex loop and face loop. It also indexes R and
        ' Cita, which end at index 7.
        Dim K As Short

        ' The scaled sizes are written back into lngValue5 and lngValue7. Saving the originals
        ' lets 1641 restore them, so repeated draws of the same item do not compound the scaling.
        lngBuff5 = lngValue5
        lngBuff7 = lngValue7

        '   弊社オプション追加2003.3.13 ****************************************************************************************
        If (sngValue9 = 0) Then
            ' A factor of 0 would shrink every offset and connection point onto the centre, so 1
            ' is written into the field itself. Later draws of this item therefore also see 1.
            sngValue9 = 1
        End If
        ' The item factor is applied to width and height before Scale_S. Example: lngValue5 = 600
        ' with sngValue9 = 0.5 gives 300, and a later Scale_S of 3 makes it 900.
        lngValue5 = lngValue5 * sngValue9
        ' lngValue7 affects only codes 41 to 47. Every other shape takes all its dimensions,
        ' height included, from lngValue5.
        lngValue7 = lngValue7 * sngValue9

        ' Scale_S only enlarges. Values of 1 or less leave the size as is. With lngValue5 = 600,
        ' sngValue9 = 1.5 and Scale_S = 2, the drawn size is 1800.
        If Scale_S > 1 Then
            lngValue5 = lngValue5 * Scale_S
            lngValue7 = lngValue7 * Scale_S

        End If

        ' 図面の構成要素数を取得
        ' サブルーチンで直接スプリットしたくないのであえて行う・・
        sWork3c = basCommon.SplitStringByDelimiter(strStrings, sWork3, ",")
        ' Exactly 10 fields means there is no type field, and code 5 is used. Any other count must
        ' give at least 11 fields, or sWork3(10) is out of range. The eleventh field must be
        ' numeric for CShort.
        If (sWork3c = 10) Then
            intAlFlagc = 5
        Else
            ' The split count covers fields, so a string with ten commas has eleven fields and
            ' index 10 is its last. CShort rounds text such as "41.6" to 42, which would select
            ' the 42 to 47 group.
            intAlFlagc = CShort(sWork3(10))
        End If

        ' The type code picks the outline and its connection points. A code not listed here draws
        ' nothing and writes no connection points, but sizes are still restored and DrawKigouBox
        ' still runs.
        Select Case intAlFlagc
            ' Code 5 draws a pentagon pointing left. It builds one left point at the apex, right
            ' points spread down the flat right edge, one top point on the upper slanted edge and
            ' one bottom point on the lower slanted edge.
            Case 5
                '左(コンビネーション)  包み1-2-1
                Dim rad_1 As Integer
                ' citaWork1 counts how many slots of the current face have been filled. It
                ' therefore picks which built point the next matching slot receives.
                Dim citaWork1 As Short

                ' Pentagon with its right side at X = lngValue5 / 2, half height lngValue5 / 1.5
                ' and apex lngValue5 / 2 to the left. With lngValue5 = 600: half height 400, half
                ' width 300.
                PP(0).X = 0
                ' PP(0) and PP(3) lie on the centre line X = 0, so the top and bottom edges cover
                ' only the right half. The left half is formed by the two slanted edges that meet
                ' at PP(4).
                PP(0).Y = m2tH(lngValue5 / 1.5)

                PP(1).X = m2tW(lngValue5) / 2
                PP(1).Y = m2tH(lngValue5 / 1.5)

                PP(2).X = m2tW(lngValue5) / 2
                PP(2).Y = 0 - m2tH(lngValue5 / 1.5)

                PP(3).X = 0
                PP(3).Y = 0 - m2tH(lngValue5 / 1.5)

                PP(4).X = 0 - m2tW(lngValue5 / 2)
                PP(4).Y = 0

                ' Only the five pentagon vertices, indexes 0 to 4, are rotated and drawn. PP(5) to
                ' PP(7) play no part in this shape.
                For K = 0 To 4
                    R(K) = Sqrt(PP(K).X ^ 2 + PP(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(PP(K).Y), CDblSafty(PP(K).X))

                    ' Each vertex is turned into radius and angle, then lngValue6 degrees are
                    ' added, and it is placed around the centre. Y is subtracted because screen Y
                    ' grows downward. With lngValue6 = 90, an offset of (10, 0) lands 10 units
                    ' above the centre.
                    PP(K).X = m2tX(lngValue1) + R(K) * Cos(Cita(K) + lngValue6 * 3.141592 / 180)
                    PP(K).Y = m2tY(lngValue2) - R(K) * Sin(Cita(K) + lngValue6 * 3.141592 / 180)

                Next K
                ' The pen and brush are selected into the DC, and the old objects are put back
                ' before DeleteObject. GDI objects still selected into a DC must not be deleted.
                PenWidth = CreatePen(PS_SOLID, 1, ColorTranslator.ToOle(Color.Black))
                prePen = SelectObject(hdc, PenWidth)
                ' "" falls back to yellow, and "Cyan" and "CyanNew" give the same fill.
                Select Case strColorCodeName
                    ' The named colours go through ColorTranslator.ToOle to get the colour value
                    ' CreateSolidBrush takes, while the others are given directly with RGB. "Cyan"
                    ' and "CyanNew" both use RGB(139, 255, 255).
                    Case "Cyan", "CyanNew"
                        Brush = CreateSolidBrush(RGB(139, 255, 255))
                    Case "Yellow", ""
                        Brush = CreateSolidBrush(ColorTranslator.ToOle(Color.Yellow))
                    Case "SandyBrown"
                        Brush = CreateSolidBrush(RGB(255, 139, 205))
                    Case "Pink"
                        Brush = CreateSolidBrush(ColorTranslator.ToOle(Color.Pink))
                    Case "Blue"
                        Brush = CreateSolidBrush(RGB(0, 102, 255))

                End Select
                ' The brush has to be selected before Polygon runs, because Polygon fills the
                ' interior with the selected brush and draws the edge with the selected pen.
                prebrush = SelectObject(hdc, Brush)

                ' Polygon closes the outline from the last vertex back to PP(0) and reads the five
                ' vertices in order from PP(0).
                Polygon(hdc, PP(0), 5)

                SelectObject(hdc, prebrush)
                DeleteObject(Brush)
                SelectObject(hdc, prePen)
                DeleteObject(PenWidth)

                ' Each face uses a pair of arrays, one rotated in drawing units and one in screen
                ' units. RPointS and zPointS serve the left face, PointS and tPointS the right,
                ' and KPointS and URPointS the top. zURPointS (drawing) and RAPointS (screen)
                ' serve the bottom.
                Dim RPointS(10) As basZumen.POINTAPI
                Dim PointS(10) As basZumen.POINTAPI
                Dim KPointS(10) As basZumen.POINTAPI
                Dim zURPointS(10) As basZumen.POINTAPI
                Dim zPointS(10) As basZumen.POINTAPI
                Dim tPointS(10) As basZumen.POINTAPI
                Dim URPointS(10) As basZumen.POINTAPI
                Dim RAPointS(10) As basZumen.POINTAPI

                ' With no left faces nothing is built here, and both loops below run zero times,
                ' because For K = 0 To -1 does not execute.
                If intFaceCnt_L > 0 Then
                    K = 0
                    ' The left point is the pentagon apex PP(4), on the centre line at -lngValue5
                    ' / 2. With lngValue5 = 600 it is (-300, 0) before rotation.
                    RPointS(0).X = (-lngValue5) / 2
                    RPointS(0).Y = 0

                    ' zPointS must be copied before the loop at 124 rotates RPointS in place.
                    ' Otherwise the screen pass would start from an already rotated drawing point.
                    zPointS(0).X = RPointS(0).X
                    zPointS(0).Y = RPointS(0).Y
                End If
                ' Entries above index 0 are rotated here as well, but the slot loop below never
                ' reads them, because citaWork1 stays 0 for the left face.
                For K = 0 To intFaceCnt_L - 1
                    R(K) = Sqrt(RPointS(K).X ^ 2 + RPointS(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(RPointS(K).Y), CDblSafty(RPointS(K).X))

                    ' This is the drawing-unit copy, rotated about lngValue1 and lngValue2 without
                    ' m2tX or m2tY. RAPointWork receives drawing units and zPointWork receives
                    ' screen units.
                    RPointS(K).X = lngValue1 + R(K) * Cos(Cita(K) + lngValue6 * 3.141592 / 180)
                    RPointS(K).Y = lngValue2 - R(K) * Sin(Cita(K) + lngValue6 * 3.141592 / 180)

                Next K
                For K = 0 To intFaceCnt_L - 1
                    ' The offset is scaled to screen units first and rotated afterwards, so the
                    ' screen point lies on the same outline as the polygon built at 60-80.
                    zPointS(K).X = m2tW(zPointS(K).X)
                    zPointS(K).Y = m2tH(zPointS(K).Y)
                    R(K) = Sqrt(zPointS(K).X ^ 2 + zPointS(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(zPointS(K).Y), CDblSafty(zPointS(K).X))

                    zPointS(K).X = m2tX(lngValue1) + R(K) * Cos(Cita(K) + lngValue6 * 3.141592 / 180)
                    zPointS(K).Y = m2tY(lngValue2) - R(K) * Sin(Cita(K) + lngValue6 * 3.141592 / 180)
                Next K
                ' citaWork1 is reset before each face's slot loop, so every face hands out its
                ' points starting from index 0.
                citaWork1 = 0
                ' ConPointWork holds 21 slots, 0 to 20. Each slot whose face matches takes the
                ' next point built for that face, so the n-th "R" slot receives the n-th right
                ' point.
                For K = 0 To 20
                    ' Only one left point is built for this shape, and citaWork1 is not advanced
                    ' here, so every "L" slot takes point 0.
                    If ConPointWork(K).Face = "L" Then
                        RAPointWork(K).X = RPointS(citaWork1).X
                        RAPointWork(K).Y = RPointS(citaWork1).Y
                        zPointWork(K).X = zPointS(citaWork1).X
                        zPointWork(K).Y = zPointS(citaWork1).Y
                    End If
                Next

                ' Five right points run down the right edge at Y = h, h/2, 0, -h/2, -h with h =
                ' lngValue5 / 1.5. With 600 that is 400, 200, 0, -200, -400.
                If intFaceCnt_R = 5 Then
                    K = 0
                    PointS(0).X = lngValue5 / 2
                    PointS(0).Y = lngValue5 / 1.5

                    PointS(1).X = lngValue5 / 2
                    PointS(1).Y = lngValue5 / 1.5 / 2

                    PointS(2).X = lngValue5 / 2
                    PointS(2).Y = 0

                    PointS(3).X = lngValue5 / 2
                    PointS(3).Y = (-lngValue5) / 1.5 / 2

                    PointS(4).X = lngValue5 / 2
                    PointS(4).Y = (-lngValue5) / 1.5

                    ' tPointS is copied from PointS before PointS is rotated in place below. The
                    ' screen pass therefore starts from the same unrotated offsets as the drawing
                    ' pass.
                    For K = 0 To intFaceCnt_R - 1
                        tPointS(K).X = PointS(K).X
                        tPointS(K).Y = PointS(K).Y
                    Next K
                ElseIf intFaceCnt_R = 4 Then
                    ' Four points split the height 2 × lngValue5 / 1.5 into five gaps. With 600:
                    ' height 800, rad_1 = 160, Y = 240, 80, -80, -240.
                    rad_1 = CInt(lngValue5 / 1.5 * 2 / 5)
                    K = 0
                    PointS(0).X = lngValue5 / 2
                    PointS(0).Y = lngValue5 / 1.5 - rad_1

                    PointS(1).X = lngValue5 / 2
                    PointS(1).Y = lngValue5 / 1.5 - rad_1 * 2

                    PointS(2).X = lngValue5 / 2
                    PointS(2).Y = lngValue5 / 1.5 - rad_1 * 3

                    PointS(3).X = lngValue5 / 2
                    PointS(3).Y = lngValue5 / 1.5 - rad_1 * 4
                    For K = 0 To intFaceCnt_R - 1
                        tPointS(K).X = PointS(K).X
                        tPointS(K).Y = PointS(K).Y
                    Next K
                ElseIf intFaceCnt_R > 0 Then

                    ' For other counts the height is split into intFaceCnt_R + 1 gaps. With 600
                    ' and two faces, CInt(800 / 3) = 267, giving Y = 133 and -134.
                    rad_1 = CInt(lngValue5 / 1.5 * 2 / (intFaceCnt_R + 1))

                    ' This branch always writes three points. With one or two faces, only the
                    ' first one or two are copied into tPointS and rotated.
                    K = 0
                    PointS(K).X = lngValue5 / 2
                    PointS(K).Y = lngValue5 / 1.5 - rad_1
                    K = 1
                    PointS(K).X = lngValue5 / 2
                    PointS(K).Y = lngValue5 / 1.5 - rad_1 * 2
                    K = 2
                    PointS(K).X = lngValue5 / 2
                    PointS(K).Y = lngValue5 / 1.5 - rad_1 * 3

                    For K = 0 To intFaceCnt_R - 1
                        tPointS(K).X = PointS(K).X
                        tPointS(K).Y = PointS(K).Y
                    Next K
                End If
                ' This pass rotates the right points in drawing units about lngValue1 and
                ' lngValue2. It subtracts the sine term as the screen pass does, so both copies
                ' turn the same way. Example: with lngValue6 = 90, offset (300, 0) maps to about
                ' (lngValue1, lngValue2 - 300).
                For K = 0 To intFaceCnt_R - 1
                    R(K) = Sqrt(PointS(K).X ^ 2 + PointS(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(PointS(K).Y), CDblSafty(PointS(K).X))

                    PointS(K).X = lngValue1 + R(K) * Cos(Cita(K) + lngValue6 * 3.141592 / 180)
                    PointS(K).Y = lngValue2 - R(K) * Sin(Cita(K) + lngValue6 * 3.141592 / 180)

                Next K

                For K = 0 To intFaceCnt_R - 1
                    tPointS(K).X = m2tW(tPointS(K).X)
                    tPointS(K).Y = m2tH(tPointS(K).Y)
                    R(K) = Sqrt(tPointS(K).X ^ 2 + tPointS(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(tPointS(K).Y), CDblSafty(tPointS(K).X))

                    tPointS(K).X = m2tX(lngValue1) + R(K) * Cos(Cita(K) + lngValue6 * 3.141592 / 180)
                    tPointS(K).Y = m2tY(lngValue2) - R(K) * Sin(Cita(K) + lngValue6 * 3.141592 / 180)
                Next K
                ' Right slots take points in slot order. For a five-face item, the first "R" slot
                ' gets the top point (Y = h) and the fifth gets the lowest (Y = -h).
                citaWork1 = 0
                For K = 0 To 20
                    If ConPointWork(K).Face = "R" Then
                        RAPointWork(K).X = PointS(citaWork1).X
                        RAPointWork(K).Y = PointS(citaWork1).Y
                        zPointWork(K).X = tPointS(citaWork1).X
                        zPointWork(K).Y = tPointS(citaWork1).Y
                        citaWork1 = citaWork1 + 1
                    End If
                Next
                If intFaceCnt_U > 0 Then
                    K = 0
                    ' The single top point sits a quarter width left of the centre, at lngValue5 /
                    ' 3 above it.
                    KPointS(0).X = (-lngValue5) / 4
                    ' With lngValue5 = 600 this is (-150, 200). That is the midpoint of the edge
                    ' from the apex (-300, 0) to PP(0) at (0, 400), so the top point lies on the
                    ' upper slanted edge.
                    KPointS(0).Y = lngValue5 / 3
                    For K = 0 To intFaceCnt_U - 1
                        URPointS(K).X = KPointS(K).X
                        URPointS(K).Y = KPointS(K).Y
                    Next K
                End If
                For K = 0 To intFaceCnt_U - 1
                    R(K) = Sqrt(KPointS(K).X ^ 2 + KPointS(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(KPointS(K).Y), CDblSafty(KPointS(K).X))

                    KPointS(K).X = lngValue1 + R(K) * Cos(Cita(K) + lngValue6 * 3.141592 / 180)
                    KPointS(K).Y = lngValue2 - R(K) * Sin(Cita(K) + lngValue6 * 3.141592 / 180)

                Next K
                For K = 0 To intFaceCnt_U - 1
                    URPointS(K).X = m2tW(URPointS(K).X)
                    URPointS(K).Y = m2tH(URPointS(K).Y)
                    R(K) = Sqrt(URPointS(K).X ^ 2 + URPointS(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(URPointS(K).Y), CDblSafty(URPointS(K).X))

                    URPointS(K).X = m2tX(lngValue1) + R(K) * Cos(Cita(K) + lngValue6 * 3.141592 / 180)
                    URPointS(K).Y = m2tY(lngValue2) - R(K) * Sin(Cita(K) + lngValue6 * 3.141592 / 180)
                Next K
                citaWork1 = 0
                ' The top and bottom faces advance citaWork1, unlike the left face, so a second
                ' "U" slot reads index 1 of the built points.
                For K = 0 To 20
                    If ConPointWork(K).Face = "U" Then
                        RAPointWork(K).X = KPointS(citaWork1).X
                        RAPointWork(K).Y = KPointS(citaWork1).Y
                        zPointWork(K).X = URPointS(citaWork1).X
                        zPointWork(K).Y = URPointS(citaWork1).Y
                        citaWork1 = citaWork1 + 1
                    End If
                Next

                If intFaceCnt_D > 0 Then
                    K = 0
                    ' The single bottom point mirrors the top one below the centre.
                    zURPointS(0).X = (-lngValue5) / 4
                    ' With lngValue5 = 600 this is (-150, -200), the midpoint of the lower slanted
                    ' edge from PP(4) at (-300, 0) to PP(3) at (0, -400).
                    zURPointS(0).Y = (-lngValue5) / 3
                    For K = 0 To intFaceCnt_D - 1
                        RAPointS(K).X = zURPointS(K).X
                        RAPointS(K).Y = zURPointS(K).Y
                    Next K
                End If

                ' For the bottom face, zURPointS is the drawing-unit copy and RAPointS is the
                ' screen copy. This local RAPointS is a different array from the RAPointWork field
                ' it feeds.
                For K = 0 To intFaceCnt_D - 1
                    R(K) = Sqrt(zURPointS(K).X ^ 2 + zURPointS(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(zURPointS(K).Y), CDblSafty(zURPointS(K).X))

                    zURPointS(K).X = lngValue1 + R(K) * Cos(Cita(K) + lngValue6 * 3.141592 / 180)
                    zURPointS(K).Y = lngValue2 - R(K) * Sin(Cita(K) + lngValue6 * 3.141592 / 180)

                Next K
                For K = 0 To intFaceCnt_D - 1
                    RAPointS(K).X = m2tW(RAPointS(K).X)
                    RAPointS(K).Y = m2tH(RAPointS(K).Y)
                    R(K) = Sqrt(RAPointS(K).X ^ 2 + RAPointS(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(RAPointS(K).Y), CDblSafty(RAPointS(K).X))

                    RAPointS(K).X = m2tX(lngValue1) + R(K) * Cos(Cita(K) + lngValue6 * 3.141592 / 180)
                    RAPointS(K).Y = m2tY(lngValue2) - R(K) * Sin(Cita(K) + lngValue6 * 3.141592 / 180)
                Next K

                citaWork1 = 0
                For K = 0 To 20
                    If ConPointWork(K).Face = "D" Then
                        RAPointWork(K).X = zURPointS(citaWork1).X
                        RAPointWork(K).Y = zURPointS(citaWork1).Y
                        zPointWork(K).X = RAPointS(citaWork1).X
                        zPointWork(K).Y = RAPointS(citaWork1).Y
                        citaWork1 = citaWork1 + 1
                    End If
                Next

            ' Code 4 draws a square of side lngValue5. It builds one left point at the middle of
            ' the left edge, right points spread down the right edge, and single top and bottom
            ' points a quarter width right of the centre.
            Case 4 '							左（レジューサ）] 包み1-1
                Dim rad_1 As Integer
                Dim citaWork1 As Short

                PP(0).X = 0 - m2tW(lngValue5 / 2)
                PP(0).Y = m2tH(lngValue5 / 2)

                PP(1).X = m2tW(lngValue5 / 2)
                PP(1).Y = m2tH(lngValue5 / 2)

                PP(2).X = m2tW(lngValue5 / 2)
                PP(2).Y = 0 - m2tH(lngValue5 / 2)

                PP(3).X = 0 - m2tW(lngValue5 / 2)
                PP(3).Y = 0 - m2tH(lngValue5 / 2)

                ' The fifth vertex lies on the left edge between PP(3) and PP(0), so the outline
                ' stays a plain square of side lngValue5.
                PP(4).X = 0 - m2tW(lngValue5 / 2)
                PP(4).Y = 0

                ' All five vertices are rotated, including the mid-edge PP(4), so the fill stays a
                ' square at any lngValue6.
                For K = 0 To 4
                    R(K) = Sqrt(PP(K).X ^ 2 + PP(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(PP(K).Y), CDblSafty(PP(K).X))

                    PP(K).X = m2tX(lngValue1) + R(K) * Cos(Cita(K) + lngValue6 * 3.141592 / 180)
                    PP(K).Y = m2tY(lngValue2) - R(K) * Sin(Cita(K) + lngValue6 * 3.141592 / 180)

                Next K

                PenWidth = CreatePen(PS_SOLID, 1, ColorTranslator.ToOle(Color.Black))
                prePen = SelectObject(hdc, PenWidth)
                Select Case strColorCodeName
                    Case "Cyan", "CyanNew"
                        Brush = CreateSolidBrush(RGB(139, 255, 255))
                    Case "Yellow", ""
                        Brush = CreateSolidBrush(ColorTranslator.ToOle(Color.Yellow))
                    Case "SandyBrown"
                        Brush = CreateSolidBrush(RGB(255, 139, 205))
                    Case "Pink"
                        Brush = CreateSolidBrush(ColorTranslator.ToOle(Color.Pink))
                    Case "Blue"
                        Brush = CreateSolidBrush(RGB(0, 102, 255))

                End Select
                prebrush = SelectObject(hdc, Brush)

                Polygon(hdc, PP(0), 5)

                SelectObject(hdc, prebrush)
                DeleteObject(Brush)
                SelectObject(hdc, prePen)
                DeleteObject(PenWidth)

                Dim RPointS(10) As basZumen.POINTAPI
                Dim PointS(10) As basZumen.POINTAPI
                Dim KPointS(10) As basZumen.POINTAPI
                Dim zURPointS(10) As basZumen.POINTAPI
                Dim zPointS(10) As basZumen.POINTAPI
                Dim tPointS(10) As basZumen.POINTAPI
                Dim URPointS(10) As basZumen.POINTAPI
                Dim RAPointS(10) As basZumen.POINTAPI

                If intFaceCnt_L > 0 Then
                    K = 0
                    ' With lngValue5 = 600 this left point is (-300, 0), the middle of the left
                    ' edge and the same position as vertex PP(4).
                    RPointS(0).X = (-lngValue5) / 2
                    RPointS(0).Y = 0

                    zPointS(0).X = RPointS(0).X
                    zPointS(0).Y = RPointS(0).Y
                End If

                For K = 0 To intFaceCnt_L - 1
                    R(K) = Sqrt(RPointS(K).X ^ 2 + RPointS(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(RPointS(K).Y), CDblSafty(RPointS(K).X))

                    RPointS(K).X = lngValue1 + R(K) * Cos(Cita(K) + lngValue6 * 3.141592 / 180)
                    RPointS(K).Y = lngValue2 - R(K) * Sin(Cita(K) + lngValue6 * 3.141592 / 180)
                Next K
                For K = 0 To intFaceCnt_L - 1
                    zPointS(K).X = m2tW(zPointS(K).X)
                    zPointS(K).Y = m2tH(zPointS(K).Y)
                    R(K) = Sqrt(zPointS(K).X ^ 2 + zPointS(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(zPointS(K).Y), CDblSafty(zPointS(K).X))

                    zPointS(K).X = m2tX(lngValue1) + R(K) * Cos(Cita(K) + lngValue6 * 3.141592 / 180)
                    zPointS(K).Y = m2tY(lngValue2) - R(K) * Sin(Cita(K) + lngValue6 * 3.141592 / 180)
                Next K

                citaWork1 = 0
                ' All 21 slots are scanned whatever the face count. The slot list, not the count,
                ' decides how many writes happen, and here several "L" slots would share the one
                ' left point.
                For K = 0 To 20
                    If ConPointWork(K).Face = "L" Then
                        RAPointWork(K).X = RPointS(citaWork1).X
                        RAPointWork(K).Y = RPointS(citaWork1).Y
                        zPointWork(K).X = zPointS(citaWork1).X
                        zPointWork(K).Y = zPointS(citaWork1).Y
                    End If
                Next

                If intFaceCnt_R > 0 Then
                    ' Right points split the side into intFaceCnt_R + 1 equal gaps. With lngValue5
                    ' = 600 and two faces, rad_1 = 200 and Y = 100, -100.
                    rad_1 = CInt(lngValue5 / (intFaceCnt_R + 1))

                    ' rad_1 is rounded by CInt, so the spacing can be off by one unit. Example:
                    ' lngValue5 = 1000 with two faces gives rad_1 = 333 and Y = 167 and -166.
                    For K = 0 To intFaceCnt_R - 1
                        PointS(K).X = lngValue5 / 2
                        PointS(K).Y = lngValue5 / 2 - rad_1 * (K + 1)

                        tPointS(K).X = PointS(K).X
                        tPointS(K).Y = PointS(K).Y
                    Next K
                End If
                For K = 0 To intFaceCnt_R - 1
                    R(K) = Sqrt(PointS(K).X ^ 2 + PointS(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(PointS(K).Y), CDblSafty(PointS(K).X))

                    PointS(K).X = lngValue1 + R(K) * Cos(Cita(K) + lngValue6 * 3.141592 / 180)
                    PointS(K).Y = lngValue2 - R(K) * Sin(Cita(K) + lngValue6 * 3.141592 / 180)
                Next K

                For K = 0 To intFaceCnt_R - 1
                    tPointS(K).X = m2tW(tPointS(K).X)
                    tPointS(K).Y = m2tH(tPointS(K).Y)
                    R(K) = Sqrt(tPointS(K).X ^ 2 + tPointS(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(tPointS(K).Y), CDblSafty(tPointS(K).X))

                    tPointS(K).X = m2tX(lngValue1) + R(K) * Cos(Cita(K) + lngValue6 * 3.141592 / 180)
                    tPointS(K).Y = m2tY(lngValue2) - R(K) * Sin(Cita(K) + lngValue6 * 3.141592 / 180)

                Next K
                citaWork1 = 0
                For K = 0 To 20
                    If ConPointWork(K).Face = "R" Then

                        RAPointWork(K).X = PointS(citaWork1).X
                        RAPointWork(K).Y = PointS(citaWork1).Y
                        zPointWork(K).X = tPointS(citaWork1).X
                        zPointWork(K).Y = tPointS(citaWork1).Y
                        citaWork1 = citaWork1 + 1
                    End If
                Next

                If intFaceCnt_U > 0 Then
                    K = 0
                    ' The single top point sits on the top edge, a quarter width right of the
                    ' centre.
                    KPointS(0).X = lngValue5 / 4
                    ' With lngValue5 = 600 the top point is (150, 300). Half the side is 300, so
                    ' the point lies exactly on the top edge.
                    KPointS(0).Y = lngValue5 / 2
                    For K = 0 To intFaceCnt_U - 1
                        URPointS(K).X = KPointS(K).X
                        URPointS(K).Y = KPointS(K).Y
                    Next K
                End If
                For K = 0 To intFaceCnt_U - 1
                    R(K) = Sqrt(KPointS(K).X ^ 2 + KPointS(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(KPointS(K).Y), CDblSafty(KPointS(K).X))

                    KPointS(K).X = lngValue1 + R(K) * Cos(Cita(K) + lngValue6 * 3.141592 / 180)
                    KPointS(K).Y = lngValue2 - R(K) * Sin(Cita(K) + lngValue6 * 3.141592 / 180)
                Next K

                For K = 0 To intFaceCnt_U - 1
                    URPointS(K).X = m2tW(URPointS(K).X)
                    URPointS(K).Y = m2tH(URPointS(K).Y)
                    R(K) = Sqrt(URPointS(K).X ^ 2 + URPointS(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(URPointS(K).Y), CDblSafty(URPointS(K).X))

                    URPointS(K).X = m2tX(lngValue1) + R(K) * Cos(Cita(K) + lngValue6 * 3.141592 / 180)
                    URPointS(K).Y = m2tY(lngValue2) - R(K) * Sin(Cita(K) + lngValue6 * 3.141592 / 180)
                Next K

                citaWork1 = 0
                For K = 0 To 20
                    If ConPointWork(K).Face = "U" Then
                        RAPointWork(K).X = KPointS(citaWork1).X
                        RAPointWork(K).Y = KPointS(citaWork1).Y
                        zPointWork(K).X = URPointS(citaWork1).X
                        zPointWork(K).Y = URPointS(citaWork1).Y
                        citaWork1 = citaWork1 + 1
                    End If
                Next

                If intFaceCnt_D > 0 Then
                    K = 0
                    ' The single bottom point sits on the bottom edge, a quarter width right of
                    ' the centre.
                    zURPointS(0).X = lngValue5 / 4
                    ' With lngValue5 = 600 the bottom point is (150, -300), directly below the top
                    ' point on the bottom edge.
                    zURPointS(0).Y = (-lngValue5) / 2

                    For K = 0 To intFaceCnt_D - 1
                        RAPointS(K).X = zURPointS(K).X
                        RAPointS(K).Y = zURPointS(K).Y
                    Next K

                End If
                For K = 0 To intFaceCnt_D - 1
                    R(K) = Sqrt(zURPointS(K).X ^ 2 + zURPointS(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(zURPointS(K).Y), CDblSafty(zURPointS(K).X))

                    zURPointS(K).X = lngValue1 + R(K) * Cos(Cita(K) + lngValue6 * 3.141592 / 180)
                    zURPointS(K).Y = lngValue2 - R(K) * Sin(Cita(K) + lngValue6 * 3.141592 / 180)
                Next K

                For K = 0 To intFaceCnt_D - 1
                    RAPointS(K).X = m2tW(RAPointS(K).X)
                    RAPointS(K).Y = m2tH(RAPointS(K).Y)
                    R(K) = Sqrt(RAPointS(K).X ^ 2 + RAPointS(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(RAPointS(K).Y), CDblSafty(RAPointS(K).X))

                    RAPointS(K).X = m2tX(lngValue1) + R(K) * Cos(Cita(K) + lngValue6 * 3.141592 / 180)
                    RAPointS(K).Y = m2tY(lngValue2) - R(K) * Sin(Cita(K) + lngValue6 * 3.141592 / 180)
                Next K

                citaWork1 = 0
                For K = 0 To 20
                    If ConPointWork(K).Face = "D" Then
                        RAPointWork(K).X = zURPointS(citaWork1).X
                        RAPointWork(K).Y = zURPointS(citaWork1).Y
                        zPointWork(K).X = RAPointS(citaWork1).X
                        zPointWork(K).Y = RAPointS(citaWork1).Y
                        citaWork1 = citaWork1 + 1
                    End If
                Next
            ' Code 7 draws a seven-sided outline inscribed in a circle of diameter lngValue5 and
            ' turned a further -30 degrees. Every connection point is taken from the midpoint of
            ' one of its edges, so all of them sit on the outline.
            Case 7 '							: 右(レジューサビキ)
                '   張出し1-1-1
                '±45°用
                Dim rad_1 As Single
                ' rad_2 is the step in degrees from one vertex to the next. The steps are whole
                ' numbers, so a Short holds them.
                Dim rad_2 As Short
                ' cita_sabun stays 0 in this shape, so citaAngle alone sets each vertex angle.
                Dim cita_sabun As Short
                ' citaAngle starts at 0 and accumulates the steps. The vertex angles are 0, 60,
                ' 110, 160, 210, 260 and 310 before the negative half size flips each one by 180
                ' degrees.
                Dim citaAngle As Short
                Dim RCita As Integer
                Dim citaWork1 As Short

                ' 0.017453289 is about pi / 180, the factor from degrees to radians.
                rad_1 = CSng(0.017453289) 'パイの角度を弧度法に変換

                cita_sabun = 0

                Dim PPLHAT(10) As basZumen.POINTAPI

                ' The first step is 60 degrees and the other six are 50 degrees, so 60 + 6 × 50 =
                ' 360 and the seven vertices close the circle.
                For K = 0 To 6

                    ' K = 0 takes the wider 60 degree step, so the edge from vertex 0 to vertex 1
                    ' is the longest. The closing edge from vertex 6 back to vertex 0 is 50
                    ' degrees, like the rest.
                    If K = 0 Then
                        rad_2 = 60
                    Else
                        rad_2 = 50
                    End If

                    ' The negative half size puts vertex 0 at 180 degrees, left of the centre.
                    ' Later vertices follow at the accumulated citaAngle.
                    PP(K).X = 0 + Cos((cita_sabun + citaAngle) * rad_1) * (-m2tW(lngValue5)) / 2
                    PP(K).Y = 0 + Sin((cita_sabun + citaAngle) * rad_1) * (-m2tH(lngValue5)) / 2

                    ' PPLHAT keeps the same vertices in drawing units, before any rotation. The
                    ' connection points are derived from these, so both the drawing pass and the
                    ' screen pass start from unrotated offsets.
                    PPLHAT(K).X = Cos((cita_sabun + citaAngle) * rad_1) * (-lngValue5) / 2
                    PPLHAT(K).Y = Sin((cita_sabun + citaAngle) * rad_1) * (-lngValue5) / 2

                    citaAngle = citaAngle + rad_2

                Next K


                ' The -30 degrees is added on top of lngValue6 for the outline and for every
                ' connection point. All of them must use it, or the points move off the edges.
                ' PP3(0), the midpoint of the 60 degree edge, lands at 180 + 30 - 30 = 180
                ' degrees, straight left of the centre.
                RCita = -30

                '矢印の移動計算
                For K = 0 To 6
                    R(K) = Sqrt(PP(K).X ^ 2 + PP(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(PP(K).Y), CDblSafty(PP(K).X))

                    ' The rotation adds RCita to lngValue6. With lngValue6 = 0, vertex 0 moves
                    ' from 180 to 150 degrees and vertex 4 from 30 to 0 degrees.
                    PP(K).X = m2tX(lngValue1) + R(K) * Cos(Cita(K) + (lngValue6 + RCita) * 3.141592 / 180)
                    PP(K).Y = m2tY(lngValue2) - R(K) * Sin(Cita(K) + (lngValue6 + RCita) * 3.141592 / 180)

                Next K
                '							本体作成
                PenWidth = CreatePen(PS_SOLID, 1, ColorTranslator.ToOle(Color.Black))
                prePen = SelectObject(hdc, PenWidth)
                Select Case strColorCodeName
                    Case "Cyan", "CyanNew"
                        Brush = CreateSolidBrush(RGB(139, 255, 255))
                    Case "Yellow", ""
                        Brush = CreateSolidBrush(ColorTranslator.ToOle(Color.Yellow))
                    Case "SandyBrown"
                        Brush = CreateSolidBrush(RGB(255, 139, 205))
                    Case "Pink"
                        Brush = CreateSolidBrush(ColorTranslator.ToOle(Color.Pink))
                    Case "Blue"
                        Brush = CreateSolidBrush(RGB(0, 102, 255))
                End Select
                prebrush = SelectObject(hdc, Brush)
                ' Seven vertices are passed, PP(0) to PP(6). PP(7) is not part of this outline.
                Polygon(hdc, PP(0), 7)
                SelectObject(hdc, prebrush)
                DeleteObject(Brush)
                SelectObject(hdc, prePen)
                DeleteObject(PenWidth)

                '								放出し矢印の計算
                Dim PP3(10) As basZumen.POINTAPI


                ' PP3(K) is the midpoint of edge K to K+1, and K = 6 wraps back to vertex 0. A
                ' midpoint lies inside the circle. With lngValue5 = 600, the 60 degree edge's
                ' midpoint is 300 × cos 30° ≈ 260 from the centre.
                For K = 0 To 6
                    If K = 6 Then
                        PP3(K).X = (PPLHAT(K).X + PPLHAT(0).X) / 2
                        PP3(K).Y = (PPLHAT(K).Y + PPLHAT(0).Y) / 2
                    Else
                        PP3(K).X = (PPLHAT(K).X + PPLHAT(K + 1).X) / 2
                        PP3(K).Y = (PPLHAT(K).Y + PPLHAT(K + 1).Y) / 2
                    End If
                Next K

                '								放出し矢印の作成

                Dim RPointS(10) As basZumen.POINTAPI
                Dim PointS(10) As basZumen.POINTAPI
                Dim KPointS(10) As basZumen.POINTAPI
                Dim zURPointS(10) As basZumen.POINTAPI
                Dim zPointS(10) As basZumen.POINTAPI
                Dim tPointS(10) As basZumen.POINTAPI
                Dim URPointS(10) As basZumen.POINTAPI
                Dim RAPointS(10) As basZumen.POINTAPI

                If intFaceCnt_L > 0 Then
                    K = 0
                    ' The left point is the midpoint of the longest edge, which RCita turns to
                    ' straight left. For lngValue5 = 600 it sits about 40 short of the circle's
                    ' leftmost point.
                    RPointS(0).X = PP3(0).X
                    RPointS(0).Y = PP3(0).Y
                    zPointS(0).X = RPointS(0).X
                    zPointS(0).Y = RPointS(0).Y
                End If

                For K = 0 To intFaceCnt_L - 1
                    R(K) = Sqrt(RPointS(K).X ^ 2 + RPointS(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(RPointS(K).Y), CDblSafty(RPointS(K).X))

                    RPointS(K).X = lngValue1 + R(K) * Cos(Cita(K) + (lngValue6 + RCita) * 3.141592 / 180)
                    RPointS(K).Y = lngValue2 - R(K) * Sin(Cita(K) + (lngValue6 + RCita) * 3.141592 / 180)
                Next K
                For K = 0 To intFaceCnt_L - 1
                    zPointS(K).X = m2tW(zPointS(K).X)
                    zPointS(K).Y = m2tH(zPointS(K).Y)
                    R(K) = Sqrt(zPointS(K).X ^ 2 + zPointS(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(zPointS(K).Y), CDblSafty(zPointS(K).X))

                    ' The screen pass uses the same net angle lngValue6 + RCita as the outline.
                    ' The converted left point therefore lands on the drawn 60 degree edge.
                    zPointS(K).X = m2tX(lngValue1) + R(K) * Cos(Cita(K) + (lngValue6 + RCita) * 3.141592 / 180)
                    zPointS(K).Y = m2tY(lngValue2) - R(K) * Sin(Cita(K) + (lngValue6 + RCita) * 3.141592 / 180)
                Next K
                citaWork1 = 0
                For K = 0 To 20
                    If ConPointWork(K).Face = "L" Then
                        RAPointWork(K).X = RPointS(citaWork1).X
                        RAPointWork(K).Y = RPointS(citaWork1).Y
                        zPointWork(K).X = zPointS(citaWork1).X
                        zPointWork(K).Y = zPointS(citaWork1).Y
                    End If
                Next

                ' Right points are always taken from four edge midpoints, PP3(5) down to PP3(2).
                ' With lngValue6 = 0 they sit at 75, 25, 335 and 285 degrees, so they run down the
                ' right side from top to bottom.
                K = 0
                ' Each of these points is the midpoint of a 50 degree edge. With lngValue5 = 600
                ' each lies about 272 from the centre, since 300 × cos 25° ≈ 272.
                PointS(0).X = PP3(5).X
                PointS(0).Y = PP3(5).Y
                PointS(1).X = PP3(4).X
                PointS(1).Y = PP3(4).Y
                PointS(2).X = PP3(3).X
                PointS(2).Y = PP3(3).Y
                PointS(3).X = PP3(2).X
                PointS(3).Y = PP3(2).Y
                ' The copy into tPointS runs before PointS is rotated below, which keeps the
                ' screen pass working from unrotated offsets.
                For K = 0 To intFaceCnt_R - 1
                    tPointS(K).X = PointS(K).X
                    tPointS(K).Y = PointS(K).Y
                Next K

                For K = 0 To intFaceCnt_R - 1
                    R(K) = Sqrt(PointS(K).X ^ 2 + PointS(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(PointS(K).Y), CDblSafty(PointS(K).X))

                    ' The right points must use RCita as well. With lngValue6 = 0, PP3(5) starts
                    ' at 105 degrees and ends at 75, on the upper right of the outline.
                    PointS(K).X = lngValue1 + R(K) * Cos(Cita(K) + (lngValue6 + RCita) * 3.141592 / 180)
                    PointS(K).Y = lngValue2 - R(K) * Sin(Cita(K) + (lngValue6 + RCita) * 3.141592 / 180)

                Next K

                For K = 0 To intFaceCnt_R - 1
                    tPointS(K).X = m2tW(tPointS(K).X)
                    tPointS(K).Y = m2tH(tPointS(K).Y)
                    R(K) = Sqrt(tPointS(K).X ^ 2 + tPointS(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(tPointS(K).Y), CDblSafty(tPointS(K).X))

                    tPointS(K).X = m2tX(lngValue1) + R(K) * Cos(Cita(K) + (lngValue6 + RCita) * 3.141592 / 180)
                    tPointS(K).Y = m2tY(lngValue2) - R(K) * Sin(Cita(K) + (lngValue6 + RCita) * 3.141592 / 180)
                Next K
                citaWork1 = 0
                For K = 0 To 20

                    If ConPointWork(K).Face = "R" Then
                        RAPointWork(K).X = PointS(citaWork1).X
                        RAPointWork(K).Y = PointS(citaWork1).Y
                        zPointWork(K).X = tPointS(citaWork1).X
                        zPointWork(K).Y = tPointS(citaWork1).Y

                        citaWork1 = citaWork1 + 1
                    End If
                Next

                If intFaceCnt_U > 0 Then
                    K = 0
                    ' The single top point is the midpoint of edge 6 to 0, at 125 degrees when
                    ' lngValue6 is 0.
                    KPointS(0).X = PP3(6).X
                    KPointS(0).Y = PP3(6).Y
                    For K = 0 To intFaceCnt_U - 1
                        URPointS(K).X = KPointS(K).X
                        URPointS(K).Y = KPointS(K).Y
                    Next K
                End If

                For K = 0 To intFaceCnt_U - 1
                    R(K) = Sqrt(KPointS(K).X ^ 2 + KPointS(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(KPointS(K).Y), CDblSafty(KPointS(K).X))

                    KPointS(K).X = lngValue1 + R(K) * Cos(Cita(K) + (lngValue6 + RCita) * 3.141592 / 180)
                    KPointS(K).Y = lngValue2 - R(K) * Sin(Cita(K) + (lngValue6 + RCita) * 3.141592 / 180)
                Next K

                For K = 0 To intFaceCnt_U - 1
                    URPointS(K).X = m2tW(URPointS(K).X)
                    URPointS(K).Y = m2tH(URPointS(K).Y)
                    R(K) = Sqrt(URPointS(K).X ^ 2 + URPointS(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(URPointS(K).Y), CDblSafty(URPointS(K).X))

                    URPointS(K).X = m2tX(lngValue1) + R(K) * Cos(Cita(K) + (lngValue6 + RCita) * 3.141592 / 180)
                    URPointS(K).Y = m2tY(lngValue2) - R(K) * Sin(Cita(K) + (lngValue6 + RCita) * 3.141592 / 180)
                Next K
                citaWork1 = 0
                For K = 0 To 20
                    If ConPointWork(K).Face = "U" Then
                        RAPointWork(K).X = KPointS(citaWork1).X
                        RAPointWork(K).Y = KPointS(citaWork1).Y
                        zPointWork(K).X = URPointS(citaWork1).X
                        zPointWork(K).Y = URPointS(citaWork1).Y
                        citaWork1 = citaWork1 + 1
                    End If
                Next

                If intFaceCnt_D > 0 Then
                    K = 0
                    ' The single bottom point is the midpoint of edge 1 to 2, at 235 degrees when
                    ' lngValue6 is 0.
                    zURPointS(0).X = PP3(1).X
                    zURPointS(0).Y = PP3(1).Y

                    For K = 0 To intFaceCnt_D - 1
                        RAPointS(K).X = zURPointS(K).X
                        RAPointS(K).Y = zURPointS(K).Y
                    Next K
                End If
                For K = 0 To intFaceCnt_D - 1
                    R(K) = Sqrt(zURPointS(K).X ^ 2 + zURPointS(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(zURPointS(K).Y), CDblSafty(zURPointS(K).X))

                    ' The bottom point, PP3(1), starts at 265 degrees and is carried to 235 by the
                    ' same net turn, so it stays on the lower edge between vertices 1 and 2.
                    zURPointS(K).X = lngValue1 + R(K) * Cos(Cita(K) + (lngValue6 + RCita) * 3.141592 / 180)
                    zURPointS(K).Y = lngValue2 - R(K) * Sin(Cita(K) + (lngValue6 + RCita) * 3.141592 / 180)

                Next K
                For K = 0 To intFaceCnt_D - 1
                    RAPointS(K).X = m2tW(RAPointS(K).X)
                    RAPointS(K).Y = m2tH(RAPointS(K).Y)
                    R(K) = Sqrt(RAPointS(K).X ^ 2 + RAPointS(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(RAPointS(K).Y), CDblSafty(RAPointS(K).X))

                    RAPointS(K).X = m2tX(lngValue1) + R(K) * Cos(Cita(K) + (lngValue6 + RCita) * 3.141592 / 180)
                    RAPointS(K).Y = m2tY(lngValue2) - R(K) * Sin(Cita(K) + (lngValue6 + RCita) * 3.141592 / 180)
                Next K
                citaWork1 = 0

                For K = 0 To 20
                    If ConPointWork(K).Face = "D" Then
                        RAPointWork(K).X = zURPointS(citaWork1).X
                        RAPointWork(K).Y = zURPointS(citaWork1).Y
                        zPointWork(K).X = RAPointS(citaWork1).X
                        zPointWork(K).Y = RAPointS(citaWork1).Y
                        citaWork1 = citaWork1 + 1
                    End If

                Next
            ' Code 41 draws a rectangle lngValue5 wide and lngValue7 high with one point in the
            ' middle of the left edge. It spreads right points down the height, and top and bottom
            ' points across the width.
            Case 41 '												"YS-1/2面幅"
                Dim rad_1 As Integer
                Dim citaWork1 As Short

                '							本体の作成
                PP(0).X = 0 - m2tW(lngValue5 / 2)
                ' The height comes from lngValue7 here, so this outline is not forced to be square
                ' as in code 4.
                PP(0).Y = m2tH(lngValue7 / 2)

                PP(1).X = m2tW(lngValue5 / 2)
                PP(1).Y = m2tH(lngValue7 / 2)

                PP(2).X = m2tW(lngValue5 / 2)
                PP(2).Y = 0 - m2tH(lngValue7 / 2)

                PP(3).X = 0 - m2tW(lngValue5 / 2)
                PP(3).Y = 0 - m2tH(lngValue7 / 2)

                ' The fifth vertex lies on the left edge between PP(3) and PP(0), so the outline
                ' stays a plain rectangle.
                PP(4).X = 0 - m2tW(lngValue5 / 2)
                PP(4).Y = 0

                For K = 0 To 4
                    R(K) = Sqrt(PP(K).X ^ 2 + PP(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(PP(K).Y), CDblSafty(PP(K).X))

                    PP(K).X = m2tX(lngValue1) + R(K) * Cos(Cita(K) + lngValue6 * 3.141592 / 180)
                    PP(K).Y = m2tY(lngValue2) - R(K) * Sin(Cita(K) + lngValue6 * 3.141592 / 180)

                Next K
                PenWidth = CreatePen(PS_SOLID, 1, ColorTranslator.ToOle(Color.Black))
                prePen = SelectObject(hdc, PenWidth)
                Select Case strColorCodeName
                    Case "Cyan", "CyanNew"
                        Brush = CreateSolidBrush(RGB(139, 255, 255))
                    Case "Yellow", ""
                        Brush = CreateSolidBrush(ColorTranslator.ToOle(Color.Yellow))
                    Case "SandyBrown"
                        Brush = CreateSolidBrush(RGB(255, 139, 205))
                    Case "Pink"
                        Brush = CreateSolidBrush(ColorTranslator.ToOle(Color.Pink))
                    Case "Blue"
                        Brush = CreateSolidBrush(RGB(0, 102, 255))
                End Select
                prebrush = SelectObject(hdc, Brush)
                Polygon(hdc, PP(0), 5)
                SelectObject(hdc, prebrush)
                DeleteObject(Brush)
                SelectObject(hdc, prePen)
                DeleteObject(PenWidth)

                Dim RPointS(10) As basZumen.POINTAPI
                Dim PointS(10) As basZumen.POINTAPI
                Dim KPointS(10) As basZumen.POINTAPI
                Dim zURPointS(10) As basZumen.POINTAPI
                Dim zPointS(10) As basZumen.POINTAPI
                Dim tPointS(10) As basZumen.POINTAPI
                Dim URPointS(10) As basZumen.POINTAPI
                Dim RAPointS(10) As basZumen.POINTAPI

                If intFaceCnt_L > 0 Then
                    K = 0
                    RPointS(0).X = (-lngValue5) / 2
                    RPointS(0).Y = 0

                    zPointS(0).X = RPointS(0).X
                    zPointS(0).Y = RPointS(0).Y

                End If
                For K = 0 To intFaceCnt_L - 1
                    R(K) = Sqrt(RPointS(K).X ^ 2 + RPointS(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(RPointS(K).Y), CDblSafty(RPointS(K).X))
                    ' With lngValue5 = 900 and lngValue6 = 180, the left offset (-450, 0) turns
                    ' half a circle and is carried to about (lngValue1 + 450, lngValue2), to the
                    ' right of the centre.
                    RPointS(K).X = lngValue1 + R(K) * Cos(Cita(K) + lngValue6 * 3.141592 / 180)
                    RPointS(K).Y = lngValue2 - R(K) * Sin(Cita(K) + lngValue6 * 3.141592 / 180)
                Next K
                For K = 0 To intFaceCnt_L - 1
                    zPointS(K).X = m2tW(zPointS(K).X)
                    zPointS(K).Y = m2tH(zPointS(K).Y)
                    R(K) = Sqrt(zPointS(K).X ^ 2 + zPointS(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(zPointS(K).Y), CDblSafty(zPointS(K).X))
                    zPointS(K).X = m2tX(lngValue1) + R(K) * Cos(Cita(K) + lngValue6 * 3.141592 / 180)
                    zPointS(K).Y = m2tY(lngValue2) - R(K) * Sin(Cita(K) + lngValue6 * 3.141592 / 180)

                Next K
                citaWork1 = 0
                For K = 0 To 20
                    If ConPointWork(K).Face = "L" Then
                        RAPointWork(K).X = RPointS(citaWork1).X
                        RAPointWork(K).Y = RPointS(citaWork1).Y
                        zPointWork(K).X = zPointS(citaWork1).X
                        zPointWork(K).Y = zPointS(citaWork1).Y
                    End If
                Next

                If intFaceCnt_R > 0 Then
                    ' Right points are spaced over the height lngValue7, from top to bottom. With
                    ' lngValue7 = 900 and two faces, rad_1 = 300 and Y = 150, -150.
                    rad_1 = CInt(lngValue7 / (intFaceCnt_R + 1))

                    For K = 0 To intFaceCnt_R - 1
                        PointS(K).X = lngValue5 / 2
                        PointS(K).Y = lngValue7 / 2 - rad_1 * (K + 1)

                        tPointS(K).X = PointS(K).X
                        tPointS(K).Y = PointS(K).Y
                    Next K
                End If

                For K = 0 To intFaceCnt_R - 1
                    R(K) = Sqrt(PointS(K).X ^ 2 + PointS(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(PointS(K).Y), CDblSafty(PointS(K).X))
                    PointS(K).X = lngValue1 + R(K) * Cos(Cita(K) + lngValue6 * 3.141592 / 180)
                    PointS(K).Y = lngValue2 - R(K) * Sin(Cita(K) + lngValue6 * 3.141592 / 180)
                Next K

                For K = 0 To intFaceCnt_R - 1
                    tPointS(K).X = m2tW(tPointS(K).X)
                    tPointS(K).Y = m2tH(tPointS(K).Y)
                    R(K) = Sqrt(tPointS(K).X ^ 2 + tPointS(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(tPointS(K).Y), CDblSafty(tPointS(K).X))

                    tPointS(K).X = m2tX(lngValue1) + R(K) * Cos(Cita(K) + lngValue6 * 3.141592 / 180)
                    tPointS(K).Y = m2tY(lngValue2) - R(K) * Sin(Cita(K) + lngValue6 * 3.141592 / 180)
                Next K
                citaWork1 = 0
                For K = 0 To 20
                    If ConPointWork(K).Face = "R" Then
                        RAPointWork(K).X = PointS(citaWork1).X
                        RAPointWork(K).Y = PointS(citaWork1).Y
                        zPointWork(K).X = tPointS(citaWork1).X
                        zPointWork(K).Y = tPointS(citaWork1).Y

                        citaWork1 = citaWork1 + 1
                    End If
                Next

                If intFaceCnt_U > 0 Then
                    ' Top points run left to right along the width. With lngValue5 = 900 and two
                    ' faces, X = -150 and 150.
                    rad_1 = CInt(lngValue5 / (intFaceCnt_U + 1))

                    For K = 0 To intFaceCnt_U - 1
                        KPointS(K).X = (-lngValue5) / 2 + rad_1 * (K + 1)
                        ' Y = lngValue7 / 2 keeps every top point on the top edge whatever the
                        ' count, and only X is spread.
                        KPointS(K).Y = lngValue7 / 2

                        URPointS(K).X = KPointS(K).X
                        URPointS(K).Y = KPointS(K).Y
                    Next K

                End If

                For K = 0 To intFaceCnt_U - 1
                    R(K) = Sqrt(KPointS(K).X ^ 2 + KPointS(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(KPointS(K).Y), CDblSafty(KPointS(K).X))

                    KPointS(K).X = lngValue1 + R(K) * Cos(Cita(K) + lngValue6 * 3.141592 / 180)
                    KPointS(K).Y = lngValue2 - R(K) * Sin(Cita(K) + lngValue6 * 3.141592 / 180)
                Next K

                For K = 0 To intFaceCnt_U - 1
                    URPointS(K).X = m2tW(URPointS(K).X)
                    URPointS(K).Y = m2tH(URPointS(K).Y)
                    R(K) = Sqrt(URPointS(K).X ^ 2 + URPointS(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(URPointS(K).Y), CDblSafty(URPointS(K).X))

                    URPointS(K).X = m2tX(lngValue1) + R(K) * Cos(Cita(K) + lngValue6 * 3.141592 / 180)
                    URPointS(K).Y = m2tY(lngValue2) - R(K) * Sin(Cita(K) + lngValue6 * 3.141592 / 180)
                Next K
                citaWork1 = 0
                For K = 0 To 20
                    If ConPointWork(K).Face = "U" Then
                        RAPointWork(K).X = KPointS(citaWork1).X
                        RAPointWork(K).Y = KPointS(citaWork1).Y
                        zPointWork(K).X = URPointS(citaWork1).X
                        zPointWork(K).Y = URPointS(citaWork1).Y
                        citaWork1 = citaWork1 + 1
                    End If
                Next

                If intFaceCnt_D > 0 Then
                    ' Bottom points run right to left, X = lngValue5 / 2 - rad_1 × (K + 1).
                    rad_1 = CInt(lngValue5 / (intFaceCnt_D + 1))

                    ' With lngValue5 = 900 and two faces, rad_1 = 300 and X runs 150 then -150, so
                    ' the first "D" slot receives the rightmost bottom point.
                    For K = 0 To intFaceCnt_D - 1
                        zURPointS(K).X = lngValue5 / 2 - rad_1 * (K + 1)
                        zURPointS(K).Y = (-lngValue7) / 2

                        RAPointS(K).X = zURPointS(K).X
                        RAPointS(K).Y = zURPointS(K).Y
                    Next K
                End If

                For K = 0 To intFaceCnt_D - 1
                    R(K) = Sqrt(zURPointS(K).X ^ 2 + zURPointS(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(zURPointS(K).Y), CDblSafty(zURPointS(K).X))

                    zURPointS(K).X = lngValue1 + R(K) * Cos(Cita(K) + lngValue6 * 3.141592 / 180)
                    zURPointS(K).Y = lngValue2 - R(K) * Sin(Cita(K) + lngValue6 * 3.141592 / 180)
                Next K
                For K = 0 To intFaceCnt_D - 1
                    RAPointS(K).X = m2tW(RAPointS(K).X)
                    RAPointS(K).Y = m2tH(RAPointS(K).Y)
                    R(K) = Sqrt(RAPointS(K).X ^ 2 + RAPointS(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(RAPointS(K).Y), CDblSafty(RAPointS(K).X))

                    RAPointS(K).X = m2tX(lngValue1) + R(K) * Cos(Cita(K) + lngValue6 * 3.141592 / 180)
                    RAPointS(K).Y = m2tY(lngValue2) - R(K) * Sin(Cita(K) + lngValue6 * 3.141592 / 180)
                Next K


                citaWork1 = 0
                For K = 0 To 20
                    If ConPointWork(K).Face = "D" Then
                        RAPointWork(K).X = zURPointS(citaWork1).X
                        RAPointWork(K).Y = zURPointS(citaWork1).Y
                        zPointWork(K).X = RAPointS(citaWork1).X
                        zPointWork(K).Y = RAPointS(citaWork1).Y
                        citaWork1 = citaWork1 + 1
                    End If
                Next

            ' Codes 42 to 47 draw the same rectangle as code 41, but every face spreads its points
            ' evenly, including the left face. The code decides whether the first two points of
            ' each face are swapped.
            Case 42, 43, 44, 45, 46, 47
                Dim rad_1 As Integer
                Dim citaWork1 As Short

                PP(0).X = 0 - m2tW(lngValue5 / 2)
                PP(0).Y = m2tH(lngValue7 / 2)

                PP(1).X = m2tW(lngValue5 / 2)
                PP(1).Y = m2tH(lngValue7 / 2)

                PP(2).X = m2tW(lngValue5 / 2)
                PP(2).Y = 0 - m2tH(lngValue7 / 2)

                PP(3).X = 0 - m2tW(lngValue5 / 2)
                PP(3).Y = 0 - m2tH(lngValue7 / 2)

                PP(4).X = 0 - m2tW(lngValue5 / 2)
                PP(4).Y = 0

                For K = 0 To 4
                    R(K) = Sqrt(PP(K).X ^ 2 + PP(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(PP(K).Y), CDblSafty(PP(K).X))

                    PP(K).X = m2tX(lngValue1) + R(K) * Cos(Cita(K) + lngValue6 * 3.141592 / 180)
                    PP(K).Y = m2tY(lngValue2) - R(K) * Sin(Cita(K) + lngValue6 * 3.141592 / 180)

                Next K
                PenWidth = CreatePen(PS_SOLID, 1, ColorTranslator.ToOle(Color.Black))
                prePen = SelectObject(hdc, PenWidth)
                Select Case strColorCodeName
                    Case "Cyan", "CyanNew"
                        Brush = CreateSolidBrush(RGB(139, 255, 255))
                    Case "Yellow", ""
                        Brush = CreateSolidBrush(ColorTranslator.ToOle(Color.Yellow))
                    Case "SandyBrown"
                        Brush = CreateSolidBrush(RGB(255, 139, 205))
                    Case "Pink"
                        Brush = CreateSolidBrush(ColorTranslator.ToOle(Color.Pink))
                    Case "Blue"
                        Brush = CreateSolidBrush(RGB(0, 102, 255))
                End Select
                prebrush = SelectObject(hdc, Brush)
                Polygon(hdc, PP(0), 5)
                SelectObject(hdc, prebrush)
                DeleteObject(Brush)
                SelectObject(hdc, prePen)
                DeleteObject(PenWidth)

                Dim RPointS(10) As basZumen.POINTAPI
                Dim PointS(10) As basZumen.POINTAPI
                Dim KPointS(10) As basZumen.POINTAPI
                Dim zURPointS(10) As basZumen.POINTAPI
                Dim zPointS(10) As basZumen.POINTAPI
                Dim tPointS(10) As basZumen.POINTAPI
                Dim URPointS(10) As basZumen.POINTAPI
                Dim RAPointS(10) As basZumen.POINTAPI
                ' wPointS is the staging array for each face in turn. The next face overwrites it,
                ' so each Select Case below copies out of it straight away.
                Dim wPointS(10) As basZumen.POINTAPI

                If intFaceCnt_L > 0 Then
                    ' The left points are spread over the height like the right side. With
                    ' lngValue5 = lngValue7 = 900 and two faces, rad_1 = 300 and the points are
                    ' (-450, 150) and (-450, -150).
                    rad_1 = CInt(lngValue7 / (intFaceCnt_L + 1))

                    For K = 0 To intFaceCnt_L - 1
                        wPointS(K).X = (-lngValue5) / 2
                        wPointS(K).Y = lngValue7 / 2 - rad_1 * (K + 1)
                    Next K

                    ' Codes 42 to 44 keep the edge order. Codes 45 to 47 swap the first two points
                    ' so numbering runs the other way along the edge. Only indexes 0 and 1 are
                    ' copied into the face arrays.
                    Select Case intAlFlagc
                        Case 42, 43, 44
                            RPointS(0).X = wPointS(0).X
                            RPointS(0).Y = wPointS(0).Y
                            zPointS(0).X = RPointS(0).X
                            zPointS(0).Y = RPointS(0).Y
                            RPointS(1).X = wPointS(1).X
                            RPointS(1).Y = wPointS(1).Y
                            zPointS(1).X = RPointS(1).X
                            zPointS(1).Y = RPointS(1).Y
                        Case 45, 46, 47
                            RPointS(0).X = wPointS(1).X
                            RPointS(0).Y = wPointS(1).Y
                            zPointS(0).X = RPointS(0).X
                            zPointS(0).Y = RPointS(0).Y
                            RPointS(1).X = wPointS(0).X
                            RPointS(1).Y = wPointS(0).Y
                            zPointS(1).X = RPointS(1).X
                            zPointS(1).Y = RPointS(1).Y
                    End Select
                End If
                For K = 0 To intFaceCnt_L - 1
                    R(K) = Sqrt(RPointS(K).X ^ 2 + RPointS(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(RPointS(K).Y), CDblSafty(RPointS(K).X))

                    RPointS(K).X = lngValue1 + R(K) * Cos(Cita(K) + lngValue6 * 3.141592 / 180)
                    RPointS(K).Y = lngValue2 - R(K) * Sin(Cita(K) + lngValue6 * 3.141592 / 180)
                Next K
                For K = 0 To intFaceCnt_L - 1
                    zPointS(K).X = m2tW(zPointS(K).X)
                    zPointS(K).Y = m2tH(zPointS(K).Y)
                    R(K) = Sqrt(zPointS(K).X ^ 2 + zPointS(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(zPointS(K).Y), CDblSafty(zPointS(K).X))

                    zPointS(K).X = m2tX(lngValue1) + R(K) * Cos(Cita(K) + lngValue6 * 3.141592 / 180)
                    zPointS(K).Y = m2tY(lngValue2) - R(K) * Sin(Cita(K) + lngValue6 * 3.141592 / 180)
                Next K
                citaWork1 = 0
                For K = 0 To 20
                    ' The left face advances citaWork1 here, so two "L" slots receive two
                    ' different points, unlike the left face of the other shapes.
                    If ConPointWork(K).Face = "L" Then
                        RAPointWork(K).X = RPointS(citaWork1).X
                        RAPointWork(K).Y = RPointS(citaWork1).Y
                        zPointWork(K).X = zPointS(citaWork1).X
                        zPointWork(K).Y = zPointS(citaWork1).Y
                        citaWork1 = citaWork1 + 1
                    End If
                Next

                If intFaceCnt_R > 0 Then
                    ' Right points are spread over the height lngValue7. With lngValue7 = 900 and
                    ' two faces, rad_1 = 300, giving Y = 150 and -150.
                    rad_1 = CInt(lngValue7 / (intFaceCnt_R + 1))

                    For K = 0 To intFaceCnt_R - 1
                        wPointS(K).X = lngValue5 / 2
                        wPointS(K).Y = lngValue7 / 2 - rad_1 * (K + 1)
                    Next K

                    ' Same ordering rule as the left side: codes 45 to 47 swap points 0 and 1.
                    Select Case intAlFlagc
                        ' For codes 42 to 44 the first "R" slot gets the upper point (Y = 150 in
                        ' the example above). For codes 45 to 47 it gets the lower one (Y = -150).
                        Case 42, 43, 44
                            PointS(0).X = wPointS(0).X
                            PointS(0).Y = wPointS(0).Y
                            tPointS(0).X = PointS(0).X
                            tPointS(0).Y = PointS(0).Y
                            PointS(1).X = wPointS(1).X
                            PointS(1).Y = wPointS(1).Y
                            tPointS(1).X = PointS(1).X
                            tPointS(1).Y = PointS(1).Y
                        Case 45, 46, 47
                            PointS(0).X = wPointS(1).X
                            PointS(0).Y = wPointS(1).Y
                            tPointS(0).X = PointS(0).X
                            tPointS(0).Y = PointS(0).Y
                            PointS(1).X = wPointS(0).X
                            PointS(1).Y = wPointS(0).Y
                            tPointS(1).X = PointS(1).X
                            tPointS(1).Y = PointS(1).Y
                    End Select
                End If
                For K = 0 To intFaceCnt_R - 1
                    R(K) = Sqrt(PointS(K).X ^ 2 + PointS(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(PointS(K).Y), CDblSafty(PointS(K).X))

                    PointS(K).X = lngValue1 + R(K) * Cos(Cita(K) + lngValue6 * 3.141592 / 180)
                    PointS(K).Y = lngValue2 - R(K) * Sin(Cita(K) + lngValue6 * 3.141592 / 180)
                Next K
                For K = 0 To intFaceCnt_R - 1
                    tPointS(K).X = m2tW(tPointS(K).X)
                    tPointS(K).Y = m2tH(tPointS(K).Y)
                    R(K) = Sqrt(tPointS(K).X ^ 2 + tPointS(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(tPointS(K).Y), CDblSafty(tPointS(K).X))

                    tPointS(K).X = m2tX(lngValue1) + R(K) * Cos(Cita(K) + lngValue6 * 3.141592 / 180)
                    tPointS(K).Y = m2tY(lngValue2) - R(K) * Sin(Cita(K) + lngValue6 * 3.141592 / 180)
                Next K
                citaWork1 = 0
                For K = 0 To 20
                    If ConPointWork(K).Face = "R" Then
                        RAPointWork(K).X = PointS(citaWork1).X
                        RAPointWork(K).Y = PointS(citaWork1).Y
                        zPointWork(K).X = tPointS(citaWork1).X
                        zPointWork(K).Y = tPointS(citaWork1).Y
                        citaWork1 = citaWork1 + 1
                    End If
                Next

                If intFaceCnt_U > 0 Then
                    ' Top points are spread over the width from left to right, at X = -lngValue5 /
                    ' 2 + rad_1 × (K + 1).
                    rad_1 = CInt(lngValue5 / (intFaceCnt_U + 1))

                    For K = 0 To intFaceCnt_U - 1
                        wPointS(K).X = (-lngValue5) / 2 + rad_1 * (K + 1)
                        wPointS(K).Y = lngValue7 / 2
                    Next K

                    ' Top points keep their left-to-right order for 42 to 44 and are swapped for
                    ' 45 to 47. With lngValue5 = 900 and two faces, X is -150 then 150, or 150
                    ' then -150.
                    Select Case intAlFlagc
                        Case 42, 43, 44
                            KPointS(0).X = wPointS(0).X
                            KPointS(0).Y = wPointS(0).Y
                            URPointS(0).X = KPointS(0).X
                            URPointS(0).Y = KPointS(0).Y
                            KPointS(1).X = wPointS(1).X
                            KPointS(1).Y = wPointS(1).Y
                            URPointS(1).X = KPointS(1).X
                            URPointS(1).Y = KPointS(1).Y
                        Case 45, 46, 47
                            KPointS(0).X = wPointS(1).X
                            KPointS(0).Y = wPointS(1).Y
                            URPointS(0).X = KPointS(0).X
                            URPointS(0).Y = KPointS(0).Y
                            KPointS(1).X = wPointS(0).X
                            KPointS(1).Y = wPointS(0).Y
                            URPointS(1).X = KPointS(1).X
                            URPointS(1).Y = KPointS(1).Y
                    End Select
                End If
                For K = 0 To intFaceCnt_U - 1
                    R(K) = Sqrt(KPointS(K).X ^ 2 + KPointS(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(KPointS(K).Y), CDblSafty(KPointS(K).X))

                    KPointS(K).X = lngValue1 + R(K) * Cos(Cita(K) + lngValue6 * 3.141592 / 180)
                    KPointS(K).Y = lngValue2 - R(K) * Sin(Cita(K) + lngValue6 * 3.141592 / 180)
                Next K
                For K = 0 To intFaceCnt_U - 1
                    URPointS(K).X = m2tW(URPointS(K).X)
                    URPointS(K).Y = m2tH(URPointS(K).Y)
                    R(K) = Sqrt(URPointS(K).X ^ 2 + URPointS(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(URPointS(K).Y), CDblSafty(URPointS(K).X))

                    URPointS(K).X = m2tX(lngValue1) + R(K) * Cos(Cita(K) + lngValue6 * 3.141592 / 180)
                    URPointS(K).Y = m2tY(lngValue2) - R(K) * Sin(Cita(K) + lngValue6 * 3.141592 / 180)
                Next K
                citaWork1 = 0
                For K = 0 To 20
                    If ConPointWork(K).Face = "U" Then
                        RAPointWork(K).X = KPointS(citaWork1).X
                        RAPointWork(K).Y = KPointS(citaWork1).Y
                        zPointWork(K).X = URPointS(citaWork1).X
                        zPointWork(K).Y = URPointS(citaWork1).Y
                        citaWork1 = citaWork1 + 1
                    End If
                Next

                If intFaceCnt_D > 0 Then
                    ' Bottom points run from right to left, the reverse of the top edge.
                    rad_1 = CInt(lngValue5 / (intFaceCnt_D + 1))

                    For K = 0 To intFaceCnt_D - 1
                        wPointS(K).X = lngValue5 / 2 - rad_1 * (K + 1)
                        wPointS(K).Y = (-lngValue7) / 2
                    Next K

                    ' The bottom points are staged right to left. For 42 to 44 the first "D" slot
                    ' is the rightmost point, and for 45 to 47 it is the leftmost.
                    Select Case intAlFlagc
                        Case 42, 43, 44
                            zURPointS(0).X = wPointS(0).X
                            zURPointS(0).Y = wPointS(0).Y
                            RAPointS(0).X = zURPointS(0).X
                            RAPointS(0).Y = zURPointS(0).Y
                            zURPointS(1).X = wPointS(1).X
                            zURPointS(1).Y = wPointS(1).Y
                            RAPointS(1).X = zURPointS(1).X
                            RAPointS(1).Y = zURPointS(1).Y
                        Case 45, 46, 47
                            zURPointS(0).X = wPointS(1).X
                            zURPointS(0).Y = wPointS(1).Y
                            RAPointS(0).X = zURPointS(0).X
                            RAPointS(0).Y = zURPointS(0).Y
                            zURPointS(1).X = wPointS(0).X
                            zURPointS(1).Y = wPointS(0).Y
                            RAPointS(1).X = zURPointS(1).X
                            RAPointS(1).Y = zURPointS(1).Y
                    End Select
                End If
                For K = 0 To intFaceCnt_D - 1
                    R(K) = Sqrt(zURPointS(K).X ^ 2 + zURPointS(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(zURPointS(K).Y), CDblSafty(zURPointS(K).X))

                    zURPointS(K).X = lngValue1 + R(K) * Cos(Cita(K) + lngValue6 * 3.141592 / 180)
                    zURPointS(K).Y = lngValue2 - R(K) * Sin(Cita(K) + lngValue6 * 3.141592 / 180)
                Next K
                For K = 0 To intFaceCnt_D - 1
                    RAPointS(K).X = m2tW(RAPointS(K).X)
                    RAPointS(K).Y = m2tH(RAPointS(K).Y)
                    R(K) = Sqrt(RAPointS(K).X ^ 2 + RAPointS(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(RAPointS(K).Y), CDblSafty(RAPointS(K).X))

                    RAPointS(K).X = m2tX(lngValue1) + R(K) * Cos(Cita(K) + lngValue6 * 3.141592 / 180)
                    RAPointS(K).Y = m2tY(lngValue2) - R(K) * Sin(Cita(K) + lngValue6 * 3.141592 / 180)
                Next K
                citaWork1 = 0
                For K = 0 To 20
                    If ConPointWork(K).Face = "D" Then
                        RAPointWork(K).X = zURPointS(citaWork1).X
                        RAPointWork(K).Y = zURPointS(citaWork1).Y
                        zPointWork(K).X = RAPointS(citaWork1).X
                        zPointWork(K).Y = RAPointS(citaWork1).Y
                        citaWork1 = citaWork1 + 1
                    End If
                Next

            ' Codes 71 to 76 and 80 draw an octagon of diameter lngValue5, turned a further -22
            ' degrees. They build one left point, one right point, and up to three points each on
            ' the top and bottom, all taken from edge midpoints.
            Case 71, 72, 73, 74, 75, 76, 80 '        YS-W
                '                            円形用
                Dim rad_1 As Single
                Dim rad_2 As Short
                Dim cita_sabun As Short
                Dim citaAngle As Short
                Dim KcitaYS As Integer
                Dim citaWork1 As Short

                rad_1 = CSng(0.017453289) 'パイの角度を弧度法に変換
                cita_sabun = 0
                ' PPHAT keeps the octagon vertices in drawing units before any rotation, and the
                ' edge midpoints for the connection points are built from it.
                Dim PPHAT(10) As basZumen.POINTAPI

                ' Eight steps of 45 degrees close the circle, giving an octagon of radius
                ' lngValue5 / 2 that starts at the left.
                For K = 0 To 7
                    ' The vertex angles are 0, 45 and so on up to 315 before the sign flip, so
                    ' vertex K ends up at 180 + 45K degrees.
                    rad_2 = 45
                    PP(K).X = 0 + Cos((cita_sabun + citaAngle) * rad_1) * (-m2tW(lngValue5)) / 2
                    PP(K).Y = 0 + Sin((cita_sabun + citaAngle) * rad_1) * (-m2tH(lngValue5)) / 2
                    PPHAT(K).X = Cos((cita_sabun + citaAngle) * rad_1) * (-lngValue5) / 2
                    PPHAT(K).Y = Sin((cita_sabun + citaAngle) * rad_1) * (-lngValue5) / 2
                    citaAngle = citaAngle + rad_2
                Next K

                KcitaYS = -22

                ' The extra -22 degrees is applied to the outline and to every connection point
                ' below. With lngValue6 = 0, midpoint PP3(k) sits at 180.5 + 45k degrees: PP3(0)
                ' is left, PP3(4) is right, PP3(5) to PP3(7) are above and PP3(1) to PP3(3) are
                ' below.
                For K = 0 To 7
                    R(K) = Sqrt(PP(K).X ^ 2 + PP(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(PP(K).Y), CDblSafty(PP(K).X))
                    ' With lngValue6 = 90 the octagon turns a net 68 degrees, because KcitaYS
                    ' takes 22 off the item angle.
                    PP(K).X = m2tX(lngValue1) + R(K) * Cos(Cita(K) + (lngValue6 + KcitaYS) * 3.141592 / 180)
                    PP(K).Y = m2tY(lngValue2) - R(K) * Sin(Cita(K) + (lngValue6 + KcitaYS) * 3.141592 / 180)

                Next K
                PenWidth = CreatePen(PS_SOLID, 1, ColorTranslator.ToOle(Color.Black))
                prePen = SelectObject(hdc, PenWidth)
                Select Case strColorCodeName
                    Case "Cyan", "CyanNew"
                        Brush = CreateSolidBrush(RGB(139, 255, 255))
                    Case "Yellow", ""
                        Brush = CreateSolidBrush(ColorTranslator.ToOle(Color.Yellow))
                    Case "SandyBrown"
                        Brush = CreateSolidBrush(RGB(255, 139, 205))
                    Case "Pink"
                        Brush = CreateSolidBrush(ColorTranslator.ToOle(Color.Pink))
                    Case "Blue"
                        Brush = CreateSolidBrush(RGB(0, 102, 255))
                End Select
                prebrush = SelectObject(hdc, Brush)
                ' All eight PP entries are used, which fills PP completely.
                Polygon(hdc, PP(0), 8)
                SelectObject(hdc, prebrush)
                DeleteObject(Brush)
                SelectObject(hdc, prePen)
                DeleteObject(PenWidth)

                '   放出し矢印の計算
                Dim PP3(10) As basZumen.POINTAPI

                ' As for the heptagon, PP3(K) is the midpoint of edge K to K+1, and K = 7 wraps to
                ' vertex 0.
                For K = 0 To 7
                    If K = 7 Then
                        PP3(K).X = (PPHAT(K).X + PPHAT(0).X) / 2
                        PP3(K).Y = (PPHAT(K).Y + PPHAT(0).Y) / 2
                    Else
                        PP3(K).X = (PPHAT(K).X + PPHAT(K + 1).X) / 2
                        PP3(K).Y = (PPHAT(K).Y + PPHAT(K + 1).Y) / 2
                    End If
                Next K
                '								放出し矢印の作成
                Dim RPointS(10) As basZumen.POINTAPI
                Dim PointS(10) As basZumen.POINTAPI
                Dim KPointS(10) As basZumen.POINTAPI
                Dim zURPointS(10) As basZumen.POINTAPI
                Dim zPointS(10) As basZumen.POINTAPI
                Dim tPointS(10) As basZumen.POINTAPI
                Dim URPointS(10) As basZumen.POINTAPI
                Dim RAPointS(10) As basZumen.POINTAPI

                If intFaceCnt_L > 0 Then
                    K = 0
                    ' With lngValue5 = 600 each edge midpoint lies 300 × cos 22.5° ≈ 277 from the
                    ' centre, so the left point sits about 23 inside the circle.
                    RPointS(0).X = PP3(0).X
                    RPointS(0).Y = PP3(0).Y

                    zPointS(0).X = RPointS(0).X
                    zPointS(0).Y = RPointS(0).Y
                End If

                For K = 0 To intFaceCnt_L - 1
                    R(K) = Sqrt(RPointS(K).X ^ 2 + RPointS(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(RPointS(K).Y), CDblSafty(RPointS(K).X))

                    ' The drawing-unit copy uses the same net angle lngValue6 + KcitaYS as the
                    ' outline, so the stored position matches the drawn edge.
                    RPointS(K).X = lngValue1 + R(K) * Cos(Cita(K) + (lngValue6 + KcitaYS) * 3.141592 / 180)
                    RPointS(K).Y = lngValue2 - R(K) * Sin(Cita(K) + (lngValue6 + KcitaYS) * 3.141592 / 180)
                Next K
                For K = 0 To intFaceCnt_L - 1
                    zPointS(K).X = m2tW(zPointS(K).X)
                    zPointS(K).Y = m2tH(zPointS(K).Y)
                    R(K) = Sqrt(zPointS(K).X ^ 2 + zPointS(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(zPointS(K).Y), CDblSafty(zPointS(K).X))

                    zPointS(K).X = m2tX(lngValue1) + R(K) * Cos(Cita(K) + (lngValue6 + KcitaYS) * 3.141592 / 180)
                    zPointS(K).Y = m2tY(lngValue2) - R(K) * Sin(Cita(K) + (lngValue6 + KcitaYS) * 3.141592 / 180)
                Next K
                citaWork1 = 0
                For K = 0 To 20
                    If ConPointWork(K).Face = "L" Then
                        RAPointWork(K).X = RPointS(citaWork1).X
                        RAPointWork(K).Y = RPointS(citaWork1).Y
                        zPointWork(K).X = zPointS(citaWork1).X
                        zPointWork(K).Y = zPointS(citaWork1).Y
                    End If
                Next

                ' The right side always gets one point, PP3(4), which lies straight right when
                ' lngValue6 is 0.
                K = 0
                PointS(0).X = PP3(4).X
                PointS(0).Y = PP3(4).Y
                For K = 0 To intFaceCnt_R - 1
                    tPointS(K).X = PointS(K).X
                    tPointS(K).Y = PointS(K).Y
                Next K

                For K = 0 To intFaceCnt_R - 1
                    R(K) = Sqrt(PointS(K).X ^ 2 + PointS(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(PointS(K).Y), CDblSafty(PointS(K).X))

                    PointS(K).X = lngValue1 + R(K) * Cos(Cita(K) + (lngValue6 + KcitaYS) * 3.141592 / 180)
                    PointS(K).Y = lngValue2 - R(K) * Sin(Cita(K) + (lngValue6 + KcitaYS) * 3.141592 / 180)
                Next K

                For K = 0 To intFaceCnt_R - 1
                    tPointS(K).X = m2tW(tPointS(K).X)
                    tPointS(K).Y = m2tH(tPointS(K).Y)
                    R(K) = Sqrt(tPointS(K).X ^ 2 + tPointS(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(tPointS(K).Y), CDblSafty(tPointS(K).X))

                    tPointS(K).X = m2tX(lngValue1) + R(K) * Cos(Cita(K) + (lngValue6 + KcitaYS) * 3.141592 / 180)
                    tPointS(K).Y = m2tY(lngValue2) - R(K) * Sin(Cita(K) + (lngValue6 + KcitaYS) * 3.141592 / 180)
                Next K
                citaWork1 = 0
                For K = 0 To 20
                    If ConPointWork(K).Face = "R" Then
                        RAPointWork(K).X = PointS(citaWork1).X
                        RAPointWork(K).Y = PointS(citaWork1).Y
                        zPointWork(K).X = tPointS(citaWork1).X
                        zPointWork(K).Y = tPointS(citaWork1).Y

                        citaWork1 = citaWork1 + 1
                    End If
                Next

                If intFaceCnt_U > 0 Then
                    K = 0
                    ' For codes 71, 72, 73 and 80, the top points run 135.5, 90.5, 45.5 degrees,
                    ' which is left to right. For codes 74, 75 and 76 they run right to left.
                    Select Case intAlFlagc
                        ' Three top points are always filled, so a top face count of up to three
                        ' receives three distinct edge midpoints. Only the order depends on the
                        ' code.
                        Case 71, 72, 73, 80
                            KPointS(0).X = PP3(7).X
                            KPointS(0).Y = PP3(7).Y
                            KPointS(1).X = PP3(6).X
                            KPointS(1).Y = PP3(6).Y
                            KPointS(2).X = PP3(5).X
                            KPointS(2).Y = PP3(5).Y
                        Case 74, 75, 76
                            KPointS(0).X = PP3(5).X
                            KPointS(0).Y = PP3(5).Y
                            KPointS(1).X = PP3(6).X
                            KPointS(1).Y = PP3(6).Y
                            KPointS(2).X = PP3(7).X
                            KPointS(2).Y = PP3(7).Y
                    End Select

                    For K = 0 To intFaceCnt_U - 1
                        URPointS(K).X = KPointS(K).X
                        URPointS(K).Y = KPointS(K).Y
                    Next K
                End If

                For K = 0 To intFaceCnt_U - 1
                    R(K) = Sqrt(KPointS(K).X ^ 2 + KPointS(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(KPointS(K).Y), CDblSafty(KPointS(K).X))

                    KPointS(K).X = lngValue1 + R(K) * Cos(Cita(K) + (lngValue6 + KcitaYS) * 3.141592 / 180)
                    KPointS(K).Y = lngValue2 - R(K) * Sin(Cita(K) + (lngValue6 + KcitaYS) * 3.141592 / 180)
                Next K

                For K = 0 To intFaceCnt_U - 1
                    URPointS(K).X = m2tW(URPointS(K).X)
                    URPointS(K).Y = m2tH(URPointS(K).Y)
                    R(K) = Sqrt(URPointS(K).X ^ 2 + URPointS(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(URPointS(K).Y), CDblSafty(URPointS(K).X))

                    URPointS(K).X = m2tX(lngValue1) + R(K) * Cos(Cita(K) + (lngValue6 + KcitaYS) * 3.141592 / 180)
                    URPointS(K).Y = m2tY(lngValue2) - R(K) * Sin(Cita(K) + (lngValue6 + KcitaYS) * 3.141592 / 180)
                Next K
                citaWork1 = 0
                For K = 0 To 20
                    If ConPointWork(K).Face = "U" Then
                        RAPointWork(K).X = KPointS(citaWork1).X
                        RAPointWork(K).Y = KPointS(citaWork1).Y
                        zPointWork(K).X = URPointS(citaWork1).X
                        zPointWork(K).Y = URPointS(citaWork1).Y
                        citaWork1 = citaWork1 + 1
                    End If
                Next

                If intFaceCnt_D > 0 Then
                    K = 0
                    ' For codes 71, 72, 73 and 80, the bottom points run 315.5, 270.5, 225.5
                    ' degrees, which is right to left. For codes 74, 75 and 76 they run left to
                    ' right.
                    Select Case intAlFlagc
                        Case 71, 72, 73, 80
                            zURPointS(0).X = PP3(3).X
                            zURPointS(0).Y = PP3(3).Y
                            zURPointS(1).X = PP3(2).X
                            zURPointS(1).Y = PP3(2).Y
                            zURPointS(2).X = PP3(1).X
                            zURPointS(2).Y = PP3(1).Y
                        Case 74, 75, 76
                            zURPointS(0).X = PP3(1).X
                            zURPointS(0).Y = PP3(1).Y
                            zURPointS(1).X = PP3(2).X
                            zURPointS(1).Y = PP3(2).Y
                            zURPointS(2).X = PP3(3).X
                            zURPointS(2).Y = PP3(3).Y
                    End Select

                    For K = 0 To intFaceCnt_D - 1
                        RAPointS(K).X = zURPointS(K).X
                        RAPointS(K).Y = zURPointS(K).Y
                    Next K
                End If
                For K = 0 To intFaceCnt_D - 1
                    R(K) = Sqrt(zURPointS(K).X ^ 2 + zURPointS(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(zURPointS(K).Y), CDblSafty(zURPointS(K).X))
                    zURPointS(K).X = lngValue1 + R(K) * Cos(Cita(K) + (lngValue6 + KcitaYS) * 3.141592 / 180)
                    zURPointS(K).Y = lngValue2 - R(K) * Sin(Cita(K) + (lngValue6 + KcitaYS) * 3.141592 / 180)
                Next K
                For K = 0 To intFaceCnt_D - 1
                    RAPointS(K).X = m2tW(RAPointS(K).X)
                    RAPointS(K).Y = m2tH(RAPointS(K).Y)
                    R(K) = Sqrt(RAPointS(K).X ^ 2 + RAPointS(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(RAPointS(K).Y), CDblSafty(RAPointS(K).X))
                    RAPointS(K).X = m2tX(lngValue1) + R(K) * Cos(Cita(K) + (lngValue6 + KcitaYS) * 3.141592 / 180)
                    RAPointS(K).Y = m2tY(lngValue2) - R(K) * Sin(Cita(K) + (lngValue6 + KcitaYS) * 3.141592 / 180)
                Next K
                citaWork1 = 0

                For K = 0 To 20
                    If ConPointWork(K).Face = "D" Then
                        RAPointWork(K).X = zURPointS(citaWork1).X
                        RAPointWork(K).Y = zURPointS(citaWork1).Y
                        zPointWork(K).X = RAPointS(citaWork1).X
                        zPointWork(K).Y = RAPointS(citaWork1).Y
                        citaWork1 = citaWork1 + 1
                    End If
                Next

            ' Code 3 draws a triangle with a vertical left edge and its tip on the right. It
            ' builds one left point at the middle of the left edge and up to two right points on
            ' the slanted edges.
            Case 3
                Dim citaWork1 As Short

                ' Triangle pointing right: two corners at X = -lngValue5 / 2 and the tip at
                ' +lngValue5 / 2 on the centre line.
                PP(0).X = 0 - m2tW(lngValue5 / 2)
                PP(0).Y = m2tW(lngValue5 / 2)

                PP(1).X = m2tW(lngValue5 / 2)
                PP(1).Y = 0

                PP(2).X = 0 - m2tW(lngValue5 / 2)
                PP(2).Y = 0 - m2tW(lngValue5 / 2)

                For K = 0 To 2
                    R(K) = Sqrt(PP(K).X ^ 2 + PP(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(PP(K).Y), CDblSafty(PP(K).X))

                    PP(K).X = m2tX(lngValue1) + R(K) * Cos(Cita(K) + lngValue6 * 3.141592 / 180)
                    PP(K).Y = m2tY(lngValue2) - R(K) * Sin(Cita(K) + lngValue6 * 3.141592 / 180)
                Next K
                Select Case strColorCodeName
                    Case "Cyan", "CyanNew"
                        Brush = CreateSolidBrush(RGB(139, 255, 255))
                    Case "Yellow", ""
                        Brush = CreateSolidBrush(ColorTranslator.ToOle(Color.Yellow))
                    Case "SandyBrown"
                        Brush = CreateSolidBrush(RGB(255, 139, 205))
                    Case "Pink"
                        Brush = CreateSolidBrush(ColorTranslator.ToOle(Color.Pink))
                    Case "Blue"
                        Brush = CreateSolidBrush(RGB(0, 102, 255))
                End Select
                ' Here the brush is selected before the pen, but each old object is still put back
                ' before its own new handle is deleted, so the order of selection does not matter.
                prebrush = SelectObject(hdc, Brush)
                PenWidth = CreatePen(PS_SOLID, 1, ColorTranslator.ToOle(Color.Black))
                prePen = SelectObject(hdc, PenWidth)
                Polygon(hdc, PP(0), 3)
                SelectObject(hdc, prebrush)
                DeleteObject(Brush)
                SelectObject(hdc, prePen)
                DeleteObject(PenWidth)

                Dim RPointS(10) As basZumen.POINTAPI
                Dim PointS(10) As basZumen.POINTAPI
                Dim zPointS(10) As basZumen.POINTAPI
                Dim tPointS(10) As basZumen.POINTAPI

                ' This shape writes only "L" and "R" slots. "U" and "D" slots keep whatever values
                ' they already held.
                If intFaceCnt_L > 0 Then
                    K = 0
                    ' With lngValue5 = 600 the left point is (-300, 0), the middle of the vertical
                    ' left edge.
                    RPointS(0).X = (-lngValue5) / 2
                    RPointS(0).Y = 0

                    zPointS(0).X = RPointS(0).X
                    zPointS(0).Y = RPointS(0).Y
                End If
                For K = 0 To intFaceCnt_L - 1
                    R(K) = Sqrt(RPointS(K).X ^ 2 + RPointS(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(RPointS(K).Y), CDblSafty(RPointS(K).X))

                    RPointS(K).X = lngValue1 + R(K) * Cos(Cita(K) + lngValue6 * 3.141592 / 180)
                    RPointS(K).Y = lngValue2 - R(K) * Sin(Cita(K) + lngValue6 * 3.141592 / 180)
                Next K
                For K = 0 To intFaceCnt_L - 1
                    zPointS(K).X = m2tW(zPointS(K).X)
                    zPointS(K).Y = m2tH(zPointS(K).Y)
                    R(K) = Sqrt(zPointS(K).X ^ 2 + zPointS(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(zPointS(K).Y), CDblSafty(zPointS(K).X))

                    zPointS(K).X = m2tX(lngValue1) + R(K) * Cos(Cita(K) + lngValue6 * 3.141592 / 180)
                    zPointS(K).Y = m2tY(lngValue2) - R(K) * Sin(Cita(K) + lngValue6 * 3.141592 / 180)
                Next K
                citaWork1 = 0
                For K = 0 To 20
                    If ConPointWork(K).Face = "L" Then
                        RAPointWork(K).X = RPointS(citaWork1).X
                        RAPointWork(K).Y = RPointS(citaWork1).Y
                        zPointWork(K).X = zPointS(citaWork1).X
                        zPointWork(K).Y = zPointS(citaWork1).Y
                    End If
                Next

                ' At X = 0 the slanted edges are at Y = ±lngValue5 / 4, so both right points lie
                ' on the outline. With 600 they are (0, 150) and (0, -150).
                If intFaceCnt_R > 0 Then
                    K = 0
                    PointS(0).X = 0
                    PointS(0).Y = lngValue5 / 4
                    PointS(1).X = 0
                    PointS(1).Y = (-lngValue5) / 4

                    For K = 0 To intFaceCnt_R - 1
                        tPointS(K).X = PointS(K).X
                        tPointS(K).Y = PointS(K).Y
                    Next K
                End If
                For K = 0 To intFaceCnt_R - 1
                    R(K) = Sqrt(PointS(K).X ^ 2 + PointS(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(PointS(K).Y), CDblSafty(PointS(K).X))

                    PointS(K).X = lngValue1 + R(K) * Cos(Cita(K) + lngValue6 * 3.141592 / 180)
                    PointS(K).Y = lngValue2 - R(K) * Sin(Cita(K) + lngValue6 * 3.141592 / 180)
                Next K
                For K = 0 To intFaceCnt_R - 1
                    tPointS(K).X = m2tW(tPointS(K).X)
                    tPointS(K).Y = m2tH(tPointS(K).Y)
                    R(K) = Sqrt(tPointS(K).X ^ 2 + tPointS(K).Y ^ 2)
                    Cita(K) = Atn2(CDblSafty(tPointS(K).Y), CDblSafty(tPointS(K).X))

                    tPointS(K).X = m2tX(lngValue1) + R(K) * Cos(Cita(K) + lngValue6 * 3.141592 / 180)
                    tPointS(K).Y = m2tY(lngValue2) - R(K) * Sin(Cita(K) + lngValue6 * 3.141592 / 180)
                Next K
                citaWork1 = 0
                For K = 0 To 20
                    If ConPointWork(K).Face = "R" Then
                        RAPointWork(K).X = PointS(citaWork1).X
                        RAPointWork(K).Y = PointS(citaWork1).Y
                        zPointWork(K).X = tPointS(citaWork1).X
                        zPointWork(K).Y = tPointS(citaWork1).Y
                        citaWork1 = citaWork1 + 1
                    End If
                Next

        End Select
        ' The unscaled sizes are restored before DrawKigouBox, so it works from the item's own
        ' values.
        lngValue5 = lngBuff5
        lngValue7 = lngBuff7
        '   書き込み
        Call DrawKigouBox(hdc)

    End Sub
End Class
