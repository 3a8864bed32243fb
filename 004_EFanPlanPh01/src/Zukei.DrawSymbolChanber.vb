' Draws one chamber symbol on a device context and records where its connections attach. The
' method scales the shared size fields and reads a shape code from the comma-separated strStrings.
' The code picks a five-sided, square, seven-sided, rectangular, eight-sided or triangular
' outline. Each shape branch rotates its vertices by lngValue6 about lngValue1, lngValue2 and
' fills them with a GDI brush chosen by strColorCodeName. It then builds connection points for the
' faces it handles, in both model and screen units, and stores them in RAPointWork and zPointWork
' for the ConPointWork entries whose Face matches. Afterwards the sizes are put back and
' DrawKigouBox draws the attached symbols, so it sees the unscaled values.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic
Imports System
Imports System.Math
Imports System.Drawing.Color
Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient

Partial Friend Class Zukei
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws the chamber outline chosen by the drawing code, then works out connection points per
    ''' face: L, R, U and D. Model-unit points go to RAPointWork and screen points to zPointWork,
    ''' matched to ConPointWork entries 0 to 20 by their Face letter.
    ''' </summary>
    Private Sub DrawSymbolChanber(ByRef hdc As Integer)

        ' Handle of the fill brush made by CreateSolidBrush in each shape branch; it is selected
        ' into hdc for Polygon and deleted right after, so no brush outlives one branch.
        Dim col As Integer
        ' bs_1 is the black one-pixel pen made per branch; bs_0 keeps the pen that SelectObject
        ' pushed out of hdc, so it can be put back before bs_1 is deleted.
        Dim bs_1, bs_0 As Integer
        ' Receives the brush that SelectObject displaced when col was selected; reselecting it
        ' returns the brush of hdc to the one the caller handed in.
        Dim tcol As Integer
        ' Eight slots, so an outline can have at most eight vertices; the eight-sided outline uses
        ' all of them.
        Dim aXY(7) As POINTAPI
        ' Short counter shared by the vertex loops, the per-face loops and the 0 to 20 scans over
        ' ConPointWork; each For restarts it, so a value left by one loop is never read by the
        ' next.
        Dim i As Short
        ' Overwritten by every rotation loop in turn, so a radius from the outline pass is gone
        ' when the face passes run; each face recomputes its own radii from its own offsets.
        Dim tAngle(7) As Double
        Dim Angle2(7) As Double

        ' ''図面調査書のチャンバー描画処理
        Dim pag As Short = 5
        ' Short result of SplitStringByDelimiter; only the value 10 is tested, and every other
        ' return value leads to the read of element 10 below.
        Dim ret As Short
        ' Declared with upper bound -1, so it starts as an empty array; element 10 is read later,
        ' which relies on the split call having replaced it with at least eleven elements.
        Dim str_Renamed(-1) As String

        ' lngValue5 and lngValue7 are shared fields that are scaled in place below. Their unscaled
        ' values are kept here and written back before returning; without that, each redraw would
        ' multiply the size again.
        Dim swlngValue5 As Integer
        Dim swlngValue7 As Integer
        ' Nothing here catches errors, so an exception or an early exit added before the restore
        ' near the end would leave lngValue5 and lngValue7 in their scaled form for whatever runs
        ' next.
        swlngValue5 = lngValue5
        swlngValue7 = lngValue7
        ' A zero factor is replaced by 1 so the chamber keeps a size. This write stays after the
        ' call, unlike the sizes, which are restored.
        If sngValue9 = 0 Then
            sngValue9 = 1
        End If

        ' Example: lngValue5 600 with sngValue9 1.5 gives 900, and a Scale_S of 2 then gives 1800.
        ' A Scale_S of 1 or less leaves the size as the factor made it.
        lngValue5 = lngValue5 * sngValue9
        ' The product is Single and is rounded back into the Integer field: lngValue5 601 with
        ' factor 1.5 gives 901.5, which rounds to the even 902. lngValue7 is scaled as well, even
        ' for the outlines that never read it.
        lngValue7 = lngValue7 * sngValue9

        If Scale_S > 1 Then
            ' Scale_S is applied after sngValue9, so the two factors multiply; both fields get the
            ' same factors, which keeps the rectangle's width to height ratio.
            lngValue5 = lngValue5 * Scale_S
            lngValue7 = lngValue7 * Scale_S
        End If


        ' A return of 10 keeps code 5. Any other return reads the code from element 10 of the
        ' split result.
        ret = SplitStringByDelimiter(strStrings, str_Renamed, ",")

        '新設の時はPAGに5、増設の時は各図面に応じたコード
        If ret = 10 Then
            ' Repeats the starting value of pag, so a return of 10 selects the five-sided branch
            ' no matter what strStrings holds.
            pag = 5
        Else
            ' Element 10 must exist. Under Option Strict Off, a non-numeric value fails when it is
            ' converted to Short.
            pag = str_Renamed(10)
        End If

        ' Codes handled: 5 five-sided outline, 4 square, 7 seven-sided, 41 and 42 to 47 rectangle,
        ' 71 to 76 and 80 eight-sided, 3 triangle.
        Select Case pag
            ' Five-sided branch: builds and draws the outline, then sets one L slot, up to five R
            ' slots by count, and one slot each for U and D. The face counts intFaceCnt_L,
            ' intFaceCnt_R, intFaceCnt_U and intFaceCnt_D are only read here, never written.
            Case 5

                ' Offsets from the centre before rotation. In model terms, with lngValue5 600 the
                ' vertices are (0, 400), (300, 400), (300, -400), (0, -400) and (-300, 0).
                aXY(0).X = 0
                ' Offsets are scaled to screen size before rotation because aXY goes straight to
                ' Polygon; the height reaches lngValue5 / 1.5 on each side of the centre, so with
                ' lngValue5 600 the shape is 800 tall in model terms.
                aXY(0).Y = m2tH(lngValue5 / 1.5)

                ' The right edge sits half the width from the centre; vertices 1 and 2 share this
                ' X, so the right side is a straight vertical edge before rotation.
                aXY(1).X = m2tW(lngValue5) / 2
                aXY(1).Y = m2tH(lngValue5 / 1.5)

                aXY(2).X = m2tW(lngValue5) / 2
                aXY(2).Y = 0 - m2tH(lngValue5 / 1.5)

                aXY(3).X = 0
                aXY(3).Y = 0 - m2tH(lngValue5 / 1.5)

                ' The fifth vertex is the left tip, level with the centre, so vertices 3, 4 and 0
                ' form a point and the outline is a rectangle on the right with a triangular nose
                ' on the left.
                aXY(4).X = 0 - m2tW(lngValue5 / 2)
                aXY(4).Y = 0

                ' Each offset is turned into radius and angle, rotated by lngValue6 degrees, and
                ' placed around the screen centre of lngValue1, lngValue2. Y is subtracted because
                ' screen Y grows downward. Example: offset (100, 0) with lngValue6 90 lands 100
                ' above the centre.
                For i = 0 To 4
                    ' tAngle holds the radius of the offset and Angle2 its angle in radians. Both
                    ' arrays have eight slots, so no loop that fills them may run past index 7.
                    tAngle(i) = Sqrt((aXY(i).X ^ 2) + (aXY(i).Y ^ 2))
                    ' Atn2 is passed Y first and X second; the angle it gives is added to
                    ' lngValue6 converted to radians, so each vertex keeps its distance from the
                    ' centre while it turns.
                    Angle2(i) = Atn2(CDblSafty(aXY(i).Y), CDblSafty(aXY(i).X))
                    ' 3.141592 / 180 turns degrees into radians. With lngValue6 0 an offset (a, b)
                    ' simply becomes (centre X + a, centre Y - b).
                    aXY(i).X = m2tX(lngValue1) + (tAngle(i) * Cos((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                    ' A positive lngValue6 turns points counter-clockwise as seen on screen,
                    ' because Y is flipped here; the connection points use the same formula, which
                    ' keeps them on the drawn edges.
                    aXY(i).Y = m2tY(lngValue2) - (tAngle(i) * Sin((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                Next

                '外形を描く
                bs_1 = CreatePen(PS_SOLID, 1, ColorTranslator.ToOle(Drawing.Color.Black))
                ' SelectObject returns the pen it replaced; that pen must be reselected before
                ' DeleteObject, because a GDI object still selected into a DC should not be
                ' deleted.
                bs_0 = SelectObject(hdc, bs_1)

                '外形の色
                Select Case strColorCodeName
                    Case "Cyan", "CyanNew"
                        col = CreateSolidBrush(RGB(139, 255, 255))

                    ' An empty colour name falls into yellow.
                    Case "Yellow", ""
                        ' ColorTranslator.ToOle turns the managed colour into the COLORREF value
                        ' that the GDI brush call expects.
                        col = CreateSolidBrush(ColorTranslator.ToOle(Drawing.Color.Yellow))

                    Case "SandyBrown"
                        col = CreateSolidBrush(RGB(255, 139, 205))

                    Case "Pink"
                        col = CreateSolidBrush(ColorTranslator.ToOle(Drawing.Color.Pink))

                    Case "Blue"
                        col = CreateSolidBrush(RGB(0, 102, 255))

                End Select

                ' The brush is selected after the pen, so Polygon fills with col and outlines with
                ' bs_1.
                tcol = SelectObject(hdc, col)
                ' Polygon reads consecutive points starting at aXY(0), so the count must not
                ' exceed the vertices filled above.
                Polygon(hdc, aXY(0), 5)
                ' Restoring the old brush first releases col from hdc, which is what lets
                ' DeleteObject on the next line free it.
                Call SelectObject(hdc, tcol)
                Call DeleteObject(col)

                Call SelectObject(hdc, bs_0)
                ' Each branch creates and deletes its own pen and brush, so repeated redraws do
                ' not pile up GDI handles.
                Call DeleteObject(bs_1)

                ' Points without a suffix are in model units around lngValue1, lngValue2. The _r
                ' copies are in screen units around the converted centre. Each array has eleven
                ' slots.
                Dim tmpL(10) As POINTAPI
                Dim tmpR(10) As POINTAPI
                Dim tmpU(10) As POINTAPI
                Dim tmpD(10) As POINTAPI
                Dim tmpL_r(10) As POINTAPI
                Dim tmpR_r(10) As POINTAPI
                Dim tmpU_r(10) As POINTAPI
                Dim tmpD_r(10) As POINTAPI
                ' idx counts the matching ConPointWork entries for one face and indexes that
                ' face's point array; it is reset to 0 before each face's scan.
                Dim idx As Short
                ' Integer spacing between connection points along an edge; assignments to it round
                ' the Double quotients.
                Dim dx As Integer

                'L
                If (intFaceCnt_L > 0) Then
                    i = 0
                    ' The single L point is the left tip of the outline: with lngValue5 600 it is
                    ' (-300, 0), the same place as vertex 4 in model units.
                    tmpL(0).X = -lngValue5 / 2
                    tmpL(0).Y = 0

                    ' The copy must be taken before the loop below rewrites tmpL in place, because
                    ' the screen pass has to start from the same unrotated offset.
                    tmpL_r(0).X = tmpL(0).X
                    tmpL_r(0).Y = tmpL(0).Y
                End If

                'L
                For i = 0 To intFaceCnt_L - 1
                    ' A face count of zero or less skips these loops. More than eight would index
                    ' past tAngle and Angle2, and more than eleven would index past the point
                    ' arrays.
                    tAngle(i) = Sqrt((tmpL(i).X ^ 2) + (tmpL(i).Y ^ 2))
                    ' The angle measures the unrotated offset, so the turn added below is relative
                    ' to the outline's own orientation, not to any earlier point.
                    Angle2(i) = Atn2(CDblSafty(tmpL(i).Y), CDblSafty(tmpL(i).X))
                    ' Model pass: same rotation as the outline, but about lngValue1, lngValue2 in
                    ' model units with no m2t conversion.
                    tmpL(i).X = lngValue1 + (tAngle(i) * Cos((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                    ' Y is subtracted here just as in the screen pass, so model and screen points
                    ' share one rotation convention.
                    tmpL(i).Y = lngValue2 - (tAngle(i) * Sin((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                Next

                'L
                For i = 0 To intFaceCnt_L - 1
                    ' Screen pass: the offset is first scaled to screen size with m2tW and m2tH,
                    ' then rotated about the converted centre.
                    tmpL_r(i).X = m2tW(tmpL_r(i).X)
                    ' m2tW and m2tH are given offsets here, while m2tX and m2tY below are given
                    ' the absolute centre, matching how the outline vertices were built.
                    tmpL_r(i).Y = m2tH(tmpL_r(i).Y)
                    tAngle(i) = Sqrt((tmpL_r(i).X ^ 2) + (tmpL_r(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(tmpL_r(i).Y), CDblSafty(tmpL_r(i).X))
                    ' The rotation uses the same centre and angle as the outline loop, so a screen
                    ' point lands on the polygon drawn above.
                    tmpL_r(i).X = m2tX(lngValue1) + (tAngle(i) * Cos((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                    tmpL_r(i).Y = m2tY(lngValue2) - (tAngle(i) * Sin((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                Next

                ' Only one left point is set for this outline and idx is never advanced here, so
                ' every L entry receives that same point.
                idx = 0
                ' ConPointWork, RAPointWork and zPointWork are read or written at indexes 0 to 20,
                ' so each must hold at least 21 entries; entries whose Face is not L are left
                ' untouched by this scan.
                For i = 0 To 20
                    If ConPointWork(i).Face = "L" Then
                        ' RAPointWork takes the model-unit point and zPointWork the screen point
                        ' for the same entry, so the two arrays stay paired by index.
                        RAPointWork(i).X = tmpL(idx).X
                        RAPointWork(i).Y = tmpL(idx).Y
                        zPointWork(i).X = tmpL_r(idx).X
                        zPointWork(i).Y = tmpL_r(idx).Y
                    End If
                Next

                'R
                If (intFaceCnt_R = 5) Then
                    ' Exactly five R points run down the right edge from the top corner to the
                    ' bottom corner in quarter steps; with lngValue5 600 they are (300, 400),
                    ' (300, 200), (300, 0), (300, -200) and (300, -400).
                    i = 0
                    tmpR(0).X = lngValue5 / 2
                    tmpR(0).Y = lngValue5 / 1.5

                    tmpR(1).X = lngValue5 / 2
                    tmpR(1).Y = lngValue5 / 1.5 / 2

                    tmpR(2).X = lngValue5 / 2
                    tmpR(2).Y = 0

                    tmpR(3).X = lngValue5 / 2
                    tmpR(3).Y = -lngValue5 / 1.5 / 2

                    tmpR(4).X = lngValue5 / 2
                    tmpR(4).Y = -lngValue5 / 1.5

                    ' The screen copies are taken here, before the rotation loop below overwrites
                    ' tmpR in place.
                    For i = 0 To intFaceCnt_R - 1
                        tmpR_r(i).X = tmpR(i).X
                        tmpR_r(i).Y = tmpR(i).Y
                    Next

                ElseIf (intFaceCnt_R = 4) Then
                    ' Four points spread over the edge height in fifths. With lngValue5 600, dx is
                    ' 160 and Y is 240, 80, -80 and -240.
                    dx = lngValue5 / 1.5 * 2 / 5

                    i = 0
                    tmpR(0).X = lngValue5 / 2
                    ' Each step down subtracts one more dx from the top of the edge, so the four
                    ' points sit strictly inside the corners.
                    tmpR(0).Y = lngValue5 / 1.5 - dx

                    tmpR(1).X = lngValue5 / 2
                    tmpR(1).Y = lngValue5 / 1.5 - dx * 2

                    tmpR(2).X = lngValue5 / 2
                    tmpR(2).Y = lngValue5 / 1.5 - dx * 3

                    tmpR(3).X = lngValue5 / 2
                    tmpR(3).Y = lngValue5 / 1.5 - dx * 4

                    For i = 0 To intFaceCnt_R - 1
                        tmpR_r(i).X = tmpR(i).X
                        tmpR_r(i).Y = tmpR(i).Y
                    Next

                ElseIf (intFaceCnt_R > 0) Then
                    ' Only three slots are set; a count of 1 or 2 uses the first one or two. With
                    ' lngValue5 600, count 1 gives dx 400 and Y 0, and count 3 gives dx 200 and Y
                    ' 200, 0 and -200. dx is Integer, so the quotient is rounded.
                    dx = lngValue5 / 1.5 * 2 / (intFaceCnt_R + 1)

                    i = 0
                    tmpR(i).X = lngValue5 / 2
                    tmpR(i).Y = lngValue5 / 1.5 - dx

                    i = 1
                    tmpR(i).X = lngValue5 / 2
                    tmpR(i).Y = lngValue5 / 1.5 - dx * 2

                    i = 2
                    tmpR(i).X = lngValue5 / 2
                    tmpR(i).Y = lngValue5 / 1.5 - dx * 3

                    ' Copies only as many points as the count names; with a count of 1 or 2 the
                    ' extra filled slots are ignored.
                    For i = 0 To intFaceCnt_R - 1
                        tmpR_r(i).X = tmpR(i).X
                        tmpR_r(i).Y = tmpR(i).Y
                    Next

                End If

                '右
                For i = 0 To intFaceCnt_R - 1
                    ' Rotates the R points about the model centre by the same angle as the
                    ' outline.
                    tAngle(i) = Sqrt((tmpR(i).X ^ 2) + (tmpR(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(tmpR(i).Y), CDblSafty(tmpR(i).X))
                    tmpR(i).X = lngValue1 + (tAngle(i) * Cos((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                    tmpR(i).Y = lngValue2 - (tAngle(i) * Sin((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                Next

                '右
                For i = 0 To intFaceCnt_R - 1
                    ' Screen pass for R, starting from the unrotated copies made when the points
                    ' were set.
                    tmpR_r(i).X = m2tW(tmpR_r(i).X)
                    tmpR_r(i).Y = m2tH(tmpR_r(i).Y)
                    tAngle(i) = Sqrt((tmpR_r(i).X ^ 2) + (tmpR_r(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(tmpR_r(i).Y), CDblSafty(tmpR_r(i).X))
                    tmpR_r(i).X = m2tX(lngValue1) + (tAngle(i) * Cos((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                    tmpR_r(i).Y = m2tY(lngValue2) - (tAngle(i) * Sin((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                Next

                ' The n-th entry with face R, in ConPointWork order, gets the n-th computed point.
                ' Entries beyond the face count read slots that were never filled for this call.
                idx = 0
                For i = 0 To 20
                    If ConPointWork(i).Face = "R" Then
                        RAPointWork(i).X = tmpR(idx).X
                        RAPointWork(i).Y = tmpR(idx).Y
                        zPointWork(i).X = tmpR_r(idx).X
                        zPointWork(i).Y = tmpR_r(idx).Y
                        ' idx advances only on a match, so R entries may be scattered through
                        ' ConPointWork; their relative order alone decides which point each one
                        ' gets.
                        idx = idx + 1
                    End If
                Next

                'Up
                If (intFaceCnt_U > 0) Then
                    ' A single upper point a quarter of the size left of centre and a third above
                    ' it; with lngValue5 600 that is (-150, 200). The lower point below mirrors it
                    ' to (-150, -200).
                    i = 0
                    tmpU(0).X = -lngValue5 / 4
                    tmpU(0).Y = lngValue5 / 3

                    ' Only slot 0 is set above; this loop copies as many slots as intFaceCnt_U
                    ' names.
                    For i = 0 To intFaceCnt_U - 1
                        tmpU_r(i).X = tmpU(i).X
                        tmpU_r(i).Y = tmpU(i).Y
                    Next
                End If

                'Up
                For i = 0 To intFaceCnt_U - 1
                    ' U points turn by the same lngValue6 angle about the model centre as the
                    ' outline.
                    tAngle(i) = Sqrt((tmpU(i).X ^ 2) + (tmpU(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(tmpU(i).Y), CDblSafty(tmpU(i).X))
                    tmpU(i).X = lngValue1 + (tAngle(i) * Cos((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                    tmpU(i).Y = lngValue2 - (tAngle(i) * Sin((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                Next

                'Up
                For i = 0 To intFaceCnt_U - 1
                    tmpU_r(i).X = m2tW(tmpU_r(i).X)
                    tmpU_r(i).Y = m2tH(tmpU_r(i).Y)
                    tAngle(i) = Sqrt((tmpU_r(i).X ^ 2) + (tmpU_r(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(tmpU_r(i).Y), CDblSafty(tmpU_r(i).X))
                    tmpU_r(i).X = m2tX(lngValue1) + (tAngle(i) * Cos((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                    tmpU_r(i).Y = m2tY(lngValue2) - (tAngle(i) * Sin((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                Next

                ' Unlike the L scan, idx advances here, so each further U entry reads the next
                ' slot of tmpU.
                idx = 0
                For i = 0 To 20
                    If ConPointWork(i).Face = "U" Then
                        RAPointWork(i).X = tmpU(idx).X
                        RAPointWork(i).Y = tmpU(idx).Y
                        zPointWork(i).X = tmpU_r(idx).X
                        zPointWork(i).Y = tmpU_r(idx).Y
                        idx = idx + 1
                    End If
                Next

                'Dw
                If (intFaceCnt_D > 0) Then
                    i = 0
                    tmpD(0).X = -lngValue5 / 4
                    tmpD(0).Y = -lngValue5 / 3

                    For i = 0 To intFaceCnt_D - 1
                        tmpD_r(i).X = tmpD(i).X
                        tmpD_r(i).Y = tmpD(i).Y
                    Next
                End If

                'Dw
                For i = 0 To intFaceCnt_D - 1
                    ' D points use the same model-pass rotation as the other faces of this
                    ' outline.
                    tAngle(i) = Sqrt((tmpD(i).X ^ 2) + (tmpD(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(tmpD(i).Y), CDblSafty(tmpD(i).X))
                    tmpD(i).X = lngValue1 + (tAngle(i) * Cos((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                    tmpD(i).Y = lngValue2 - (tAngle(i) * Sin((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                Next

                'Dw
                For i = 0 To intFaceCnt_D - 1
                    tmpD_r(i).X = m2tW(tmpD_r(i).X)
                    tmpD_r(i).Y = m2tH(tmpD_r(i).Y)
                    tAngle(i) = Sqrt((tmpD_r(i).X ^ 2) + (tmpD_r(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(tmpD_r(i).Y), CDblSafty(tmpD_r(i).X))
                    tmpD_r(i).X = m2tX(lngValue1) + (tAngle(i) * Cos((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                    tmpD_r(i).Y = m2tY(lngValue2) - (tAngle(i) * Sin((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                Next

                ' D entries are filled in the order they appear in ConPointWork.
                idx = 0
                For i = 0 To 20
                    If ConPointWork(i).Face = "D" Then
                        RAPointWork(i).X = tmpD(idx).X
                        RAPointWork(i).Y = tmpD(idx).Y
                        zPointWork(i).X = tmpD_r(idx).X
                        zPointWork(i).Y = tmpD_r(idx).Y
                        idx = idx + 1
                    End If
                Next

            ' Square branch: same pen, brush and rotation as the five-sided one, with one L point,
            ' evenly spaced R points, and one point each at U and D.
            Case 4

                ' Square of side lngValue5. The fifth vertex sits on the left edge, midway between
                ' the first and fourth, so it does not change the outline.
                aXY(0).X = 0 - m2tW(lngValue5 / 2)
                ' Both half-sizes come from lngValue5, so lngValue7 plays no part in the square.
                aXY(0).Y = m2tH(lngValue5 / 2)

                aXY(1).X = m2tW(lngValue5 / 2)
                aXY(1).Y = m2tH(lngValue5 / 2)

                aXY(2).X = m2tW(lngValue5 / 2)
                aXY(2).Y = 0 - m2tH(lngValue5 / 2)

                aXY(3).X = 0 - m2tW(lngValue5 / 2)
                aXY(3).Y = 0 - m2tH(lngValue5 / 2)

                aXY(4).X = 0 - m2tW(lngValue5 / 2)
                aXY(4).Y = 0

                ' Only the five filled vertices are rotated, matching the count passed to Polygon.
                For i = 0 To 4
                    tAngle(i) = Sqrt((aXY(i).X ^ 2) + (aXY(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(aXY(i).Y), CDblSafty(aXY(i).X))
                    aXY(i).X = m2tX(lngValue1) + (tAngle(i) * Cos((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                    aXY(i).Y = m2tY(lngValue2) - (tAngle(i) * Sin((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                Next

                '外形を描く
                bs_1 = CreatePen(PS_SOLID, 1, ColorTranslator.ToOle(Drawing.Color.Black))
                bs_0 = SelectObject(hdc, bs_1)

                '外形の色
                Select Case strColorCodeName
                    Case "Cyan", "CyanNew"
                        col = CreateSolidBrush(RGB(139, 255, 255))

                    Case "Yellow", ""
                        col = CreateSolidBrush(ColorTranslator.ToOle(Drawing.Color.Yellow))

                    Case "SandyBrown"
                        col = CreateSolidBrush(RGB(255, 139, 205))

                    Case "Pink"
                        col = CreateSolidBrush(ColorTranslator.ToOle(Drawing.Color.Pink))

                    Case "Blue"
                        col = CreateSolidBrush(RGB(0, 102, 255))

                End Select

                tcol = SelectObject(hdc, col)
                Polygon(hdc, aXY(0), 5)
                Call SelectObject(hdc, tcol)
                Call DeleteObject(col)

                Call SelectObject(hdc, bs_0)
                Call DeleteObject(bs_1)

                ' These arrays are created when this branch runs, so every slot starts at zero.
                Dim tmpL(10) As POINTAPI
                Dim tmpR(10) As POINTAPI
                Dim tmpU(10) As POINTAPI
                Dim tmpD(10) As POINTAPI
                Dim tmpL_r(10) As POINTAPI
                Dim tmpR_r(10) As POINTAPI
                Dim tmpU_r(10) As POINTAPI
                Dim tmpD_r(10) As POINTAPI
                Dim idx As Short
                Dim dx As Integer

                'L
                If (intFaceCnt_L > 0) Then
                    i = 0
                    ' The L point is the middle of the left side; with lngValue5 600 it is (-300,
                    ' 0).
                    tmpL(0).X = -lngValue5 / 2
                    tmpL(0).Y = 0

                    tmpL_r(0).X = tmpL(0).X
                    tmpL_r(0).Y = tmpL(0).Y
                End If

                '左
                For i = 0 To intFaceCnt_L - 1
                    tAngle(i) = Sqrt((tmpL(i).X ^ 2) + (tmpL(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(tmpL(i).Y), CDblSafty(tmpL(i).X))
                    tmpL(i).X = lngValue1 + (tAngle(i) * Cos((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                    tmpL(i).Y = lngValue2 - (tAngle(i) * Sin((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                Next

                '左
                For i = 0 To intFaceCnt_L - 1
                    tmpL_r(i).X = m2tW(tmpL_r(i).X)
                    tmpL_r(i).Y = m2tH(tmpL_r(i).Y)
                    tAngle(i) = Sqrt((tmpL_r(i).X ^ 2) + (tmpL_r(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(tmpL_r(i).Y), CDblSafty(tmpL_r(i).X))
                    tmpL_r(i).X = m2tX(lngValue1) + (tAngle(i) * Cos((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                    tmpL_r(i).Y = m2tY(lngValue2) - (tAngle(i) * Sin((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                Next

                ' As in the five-sided branch, idx is not advanced here, so every L entry gets
                ' tmpL(0).
                idx = 0
                For i = 0 To 20
                    If ConPointWork(i).Face = "L" Then
                        RAPointWork(i).X = tmpL(idx).X
                        RAPointWork(i).Y = tmpL(idx).Y
                        zPointWork(i).X = tmpL_r(idx).X
                        zPointWork(i).Y = tmpL_r(idx).Y
                    End If
                Next

                'R
                If (intFaceCnt_R > 0) Then
                    ' Points are spaced evenly down the right edge, top first. With lngValue5 600
                    ' and two points, dx is 200 and Y is 100 and -100.
                    dx = lngValue5 / (intFaceCnt_R + 1)

                    ' With three points and lngValue5 600, dx is 150 and Y is 150, 0 and -150,
                    ' while X stays on the right side at 300.
                    For i = 0 To intFaceCnt_R - 1
                        tmpR(i).X = lngValue5 / 2
                        tmpR(i).Y = (lngValue5 / 2) - (dx * (i + 1))

                        tmpR_r(i).X = tmpR(i).X
                        tmpR_r(i).Y = tmpR(i).Y
                    Next
                End If

                '右
                For i = 0 To intFaceCnt_R - 1
                    tAngle(i) = Sqrt((tmpR(i).X ^ 2) + (tmpR(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(tmpR(i).Y), CDblSafty(tmpR(i).X))
                    tmpR(i).X = lngValue1 + (tAngle(i) * Cos((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                    tmpR(i).Y = lngValue2 - (tAngle(i) * Sin((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                Next

                '右
                For i = 0 To intFaceCnt_R - 1
                    ' Screen pass for R, starting from the copies made while the points were
                    ' spaced.
                    tmpR_r(i).X = m2tW(tmpR_r(i).X)
                    tmpR_r(i).Y = m2tH(tmpR_r(i).Y)
                    tAngle(i) = Sqrt((tmpR_r(i).X ^ 2) + (tmpR_r(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(tmpR_r(i).Y), CDblSafty(tmpR_r(i).X))
                    tmpR_r(i).X = m2tX(lngValue1) + (tAngle(i) * Cos((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                    tmpR_r(i).Y = m2tY(lngValue2) - (tAngle(i) * Sin((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                Next

                idx = 0
                For i = 0 To 20
                    If ConPointWork(i).Face = "R" Then
                        RAPointWork(i).X = tmpR(idx).X
                        RAPointWork(i).Y = tmpR(idx).Y
                        zPointWork(i).X = tmpR_r(idx).X
                        zPointWork(i).Y = tmpR_r(idx).Y
                        idx = idx + 1
                    End If
                Next

                'Up
                If (intFaceCnt_U > 0) Then
                    i = 0
                    ' One upper point on the top edge, a quarter of the side right of centre; with
                    ' lngValue5 600 it is (150, 300).
                    tmpU(0).X = lngValue5 / 4
                    tmpU(0).Y = lngValue5 / 2

                    ' Copies the one set U point for the screen pass that follows.
                    For i = 0 To intFaceCnt_U - 1
                        tmpU_r(i).X = tmpU(i).X
                        tmpU_r(i).Y = tmpU(i).Y
                    Next
                End If

                'Up
                For i = 0 To intFaceCnt_U - 1
                    tAngle(i) = Sqrt((tmpU(i).X ^ 2) + (tmpU(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(tmpU(i).Y), CDblSafty(tmpU(i).X))
                    tmpU(i).X = lngValue1 + (tAngle(i) * Cos((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                    tmpU(i).Y = lngValue2 - (tAngle(i) * Sin((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                Next

                'Up
                For i = 0 To intFaceCnt_U - 1
                    tmpU_r(i).X = m2tW(tmpU_r(i).X)
                    tmpU_r(i).Y = m2tH(tmpU_r(i).Y)
                    tAngle(i) = Sqrt((tmpU_r(i).X ^ 2) + (tmpU_r(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(tmpU_r(i).Y), CDblSafty(tmpU_r(i).X))
                    tmpU_r(i).X = m2tX(lngValue1) + (tAngle(i) * Cos((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                    tmpU_r(i).Y = m2tY(lngValue2) - (tAngle(i) * Sin((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                Next

                idx = 0
                For i = 0 To 20
                    If ConPointWork(i).Face = "U" Then
                        RAPointWork(i).X = tmpU(idx).X
                        RAPointWork(i).Y = tmpU(idx).Y
                        zPointWork(i).X = tmpU_r(idx).X
                        zPointWork(i).Y = tmpU_r(idx).Y
                        idx = idx + 1
                    End If
                Next

                'Dw
                If (intFaceCnt_D > 0) Then
                    i = 0
                    ' One lower point on the bottom edge; with lngValue5 600 it is (150, -300).
                    tmpD(0).X = lngValue5 / 4
                    tmpD(0).Y = -lngValue5 / 2

                    ' Copies the one set D point for the screen pass that follows.
                    For i = 0 To intFaceCnt_D - 1
                        tmpD_r(i).X = tmpD(i).X
                        tmpD_r(i).Y = tmpD(i).Y
                    Next
                End If

                'Dw
                For i = 0 To intFaceCnt_D - 1
                    tAngle(i) = Sqrt((tmpD(i).X ^ 2) + (tmpD(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(tmpD(i).Y), CDblSafty(tmpD(i).X))
                    tmpD(i).X = lngValue1 + (tAngle(i) * Cos((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                    tmpD(i).Y = lngValue2 - (tAngle(i) * Sin((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                Next

                'Dw
                For i = 0 To intFaceCnt_D - 1
                    tmpD_r(i).X = m2tW(tmpD_r(i).X)
                    tmpD_r(i).Y = m2tH(tmpD_r(i).Y)
                    tAngle(i) = Sqrt((tmpD_r(i).X ^ 2) + (tmpD_r(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(tmpD_r(i).Y), CDblSafty(tmpD_r(i).X))
                    tmpD_r(i).X = m2tX(lngValue1) + (tAngle(i) * Cos((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                    tmpD_r(i).Y = m2tY(lngValue2) - (tAngle(i) * Sin((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                Next

                idx = 0
                For i = 0 To 20
                    If ConPointWork(i).Face = "D" Then
                        RAPointWork(i).X = tmpD(idx).X
                        RAPointWork(i).Y = tmpD(idx).Y
                        zPointWork(i).X = tmpD_r(idx).X
                        zPointWork(i).Y = tmpD_r(idx).Y
                        idx = idx + 1
                    End If
                Next

            ' Seven-sided branch: the outline and its edge midpoints come from one vertex list; L,
            ' U and D each take one midpoint and R takes up to four.
            Case 7

                ' 0.017453289 is pi / 180, the degrees-to-radians factor, held as Single.
                Dim P_ANGLE As Single = 0.017453289
                ' angBase stays 0 and is added to every vertex angle, so a change here would turn
                ' all seven vertices together.
                Dim angBase As Short = 0
                ' ang has no start value, so it begins at 0 as a Short; after the loop it has
                ' reached 360.
                Dim ang As Short
                Dim angIn As Short
                ' Eleven slots, of which seven are filled here.
                Dim kaku8(10) As POINTAPI

                ' Seven vertices at 0, 60, 110, 160, 210, 260 and 310 degrees. The first step is
                ' 60 and the rest are 50, so the closing edge from 310 back to 0 spans 50. ang
                ' starts at 0.
                For i = 0 To 6
                    If i = 0 Then
                        ' Only the first step is 60 degrees; the remaining six use the 50 set in
                        ' the Else.
                        angIn = 60
                    Else
                        angIn = 50
                    End If

                    ' The radius is half of lngValue5, and the negative factor puts each vertex
                    ' opposite its nominal angle. aXY gets screen-scaled offsets, while kaku8
                    ' keeps the same vertices in model units for the edge midpoints.
                    aXY(i).X = 0 + Cos((angBase + ang) * P_ANGLE) * -m2tW(lngValue5) / 2
                    aXY(i).Y = 0 + Sin((angBase + ang) * P_ANGLE) * -m2tH(lngValue5) / 2

                    ' kaku8 uses lngValue5 unconverted, so its midpoints feed the model pass
                    ' directly and are scaled with m2tW and m2tH only in the screen pass.
                    kaku8(i).X = Cos((angBase + ang) * P_ANGLE) * -lngValue5 / 2
                    kaku8(i).Y = Sin((angBase + ang) * P_ANGLE) * -lngValue5 / 2

                    ' The last value reached, 360, is never used for a vertex.
                    ang = ang + angIn
                Next

                ' This -30 degrees is added to lngValue6 in every rotation of this case, so the
                ' outline and its connection points stay aligned.
                Dim angle1 As Integer = -30   '角度を設定

                ' The outline turns by lngValue6 plus angle1 degrees, so the -30 turns it
                ' clockwise on screen from the plain angle.
                For i = 0 To 6
                    tAngle(i) = Sqrt((aXY(i).X ^ 2) + (aXY(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(aXY(i).Y), CDblSafty(aXY(i).X))
                    aXY(i).X = m2tX(lngValue1) + (tAngle(i) * Cos((Angle2(i) + (lngValue6 + angle1) * 3.141592 / 180)))
                    aXY(i).Y = m2tY(lngValue2) - (tAngle(i) * Sin((Angle2(i) + (lngValue6 + angle1) * 3.141592 / 180)))
                Next

                '外形を描く
                bs_1 = CreatePen(PS_SOLID, 1, ColorTranslator.ToOle(Drawing.Color.Black))
                bs_0 = SelectObject(hdc, bs_1)

                '外形の色
                Select Case strColorCodeName
                    Case "Cyan", "CyanNew"
                        col = CreateSolidBrush(RGB(139, 255, 255))

                    Case "Yellow", ""
                        col = CreateSolidBrush(ColorTranslator.ToOle(Drawing.Color.Yellow))

                    Case "SandyBrown"
                        col = CreateSolidBrush(RGB(255, 139, 205))

                    Case "Pink"
                        col = CreateSolidBrush(ColorTranslator.ToOle(Drawing.Color.Pink))

                    Case "Blue"
                        col = CreateSolidBrush(RGB(0, 102, 255))

                End Select

                tcol = SelectObject(hdc, col)
                ' Seven points, the count filled above.
                Polygon(hdc, aXY(0), 7)
                Call SelectObject(hdc, tcol)
                Call DeleteObject(col)

                Call SelectObject(hdc, bs_0)
                Call DeleteObject(bs_1)

                ' Midpoints are built from kaku8 before any rotation; each face pass rotates its
                ' own copies.
                Dim tmpMid(10) As POINTAPI

                ' tmpMid(i) is the midpoint of the edge from vertex i to the next vertex; index 6
                ' closes back to vertex 0.
                For i = 0 To 6
                    If i = 6 Then
                        ' With lngValue5 600, vertex 6 is about (-192.8, 229.8) and vertex 0 is
                        ' (-300, 0), so this midpoint is about (-246.4, 114.9).
                        tmpMid(i).X = (kaku8(i).X + kaku8(0).X) / 2
                        tmpMid(i).Y = (kaku8(i).Y + kaku8(0).Y) / 2
                    Else
                        ' With lngValue5 600, vertex 0 at (-300, 0) and vertex 1 at about (-150,
                        ' -259.8) give edge midpoint 0 at about (-225, -129.9).
                        tmpMid(i).X = (kaku8(i).X + kaku8(i + 1).X) / 2
                        tmpMid(i).Y = (kaku8(i).Y + kaku8(i + 1).Y) / 2
                    End If
                Next

                Dim tmpL(10) As POINTAPI
                Dim tmpR(10) As POINTAPI
                Dim tmpU(10) As POINTAPI
                Dim tmpD(10) As POINTAPI
                Dim tmpL_r(10) As POINTAPI
                Dim tmpR_r(10) As POINTAPI
                Dim tmpU_r(10) As POINTAPI
                Dim tmpD_r(10) As POINTAPI
                Dim idx As Short

                'L
                If (intFaceCnt_L > 0) Then
                    i = 0
                    ' The L point is edge midpoint 0, about (-225, -129.9) before rotation for
                    ' lngValue5 600.
                    tmpL(0).X = tmpMid(0).X
                    tmpL(0).Y = tmpMid(0).Y

                    tmpL_r(0).X = tmpL(0).X
                    tmpL_r(0).Y = tmpL(0).Y
                End If

                'L
                For i = 0 To intFaceCnt_L - 1
                    tAngle(i) = Sqrt((tmpL(i).X ^ 2) + (tmpL(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(tmpL(i).Y), CDblSafty(tmpL(i).X))
                    ' These points use lngValue6 plus angle1, the same total turn as the outline,
                    ' so they stay on its edges.
                    tmpL(i).X = lngValue1 + (tAngle(i) * Cos((Angle2(i) + (lngValue6 + angle1) * 3.141592 / 180)))
                    tmpL(i).Y = lngValue2 - (tAngle(i) * Sin((Angle2(i) + (lngValue6 + angle1) * 3.141592 / 180)))
                Next

                'L
                For i = 0 To intFaceCnt_L - 1
                    tmpL_r(i).X = m2tW(tmpL_r(i).X)
                    tmpL_r(i).Y = m2tH(tmpL_r(i).Y)
                    tAngle(i) = Sqrt((tmpL_r(i).X ^ 2) + (tmpL_r(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(tmpL_r(i).Y), CDblSafty(tmpL_r(i).X))
                    tmpL_r(i).X = m2tX(lngValue1) + (tAngle(i) * Cos((Angle2(i) + (lngValue6 + angle1) * 3.141592 / 180)))
                    tmpL_r(i).Y = m2tY(lngValue2) - (tAngle(i) * Sin((Angle2(i) + (lngValue6 + angle1) * 3.141592 / 180)))
                Next

                idx = 0
                For i = 0 To 20
                    If ConPointWork(i).Face = "L" Then
                        RAPointWork(i).X = tmpL(idx).X
                        RAPointWork(i).Y = tmpL(idx).Y
                        zPointWork(i).X = tmpL_r(idx).X
                        zPointWork(i).Y = tmpL_r(idx).Y
                    End If
                Next

                'R
                i = 0
                ' The right points are edge midpoints 5, 4, 3 and 2 in that order. They are set
                ' whatever intFaceCnt_R is, and only the first intFaceCnt_R of them are used.
                tmpR(0).X = tmpMid(5).X
                ' Edge 5 is near the top before rotation, about (-70.4, 262.6) with lngValue5 600;
                ' the following midpoints step clockwise toward the lower right.
                tmpR(0).Y = tmpMid(5).Y

                tmpR(1).X = tmpMid(4).X
                tmpR(1).Y = tmpMid(4).Y

                tmpR(2).X = tmpMid(3).X
                tmpR(2).Y = tmpMid(3).Y

                tmpR(3).X = tmpMid(2).X
                tmpR(3).Y = tmpMid(2).Y

                For i = 0 To intFaceCnt_R - 1
                    tmpR_r(i).X = tmpR(i).X
                    tmpR_r(i).Y = tmpR(i).Y
                Next

                'R
                For i = 0 To intFaceCnt_R - 1
                    tAngle(i) = Sqrt((tmpR(i).X ^ 2) + (tmpR(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(tmpR(i).Y), CDblSafty(tmpR(i).X))
                    tmpR(i).X = lngValue1 + (tAngle(i) * Cos((Angle2(i) + (lngValue6 + angle1) * 3.141592 / 180)))
                    tmpR(i).Y = lngValue2 - (tAngle(i) * Sin((Angle2(i) + (lngValue6 + angle1) * 3.141592 / 180)))
                Next

                'R
                For i = 0 To intFaceCnt_R - 1
                    tmpR_r(i).X = m2tW(tmpR_r(i).X)
                    tmpR_r(i).Y = m2tH(tmpR_r(i).Y)
                    tAngle(i) = Sqrt((tmpR_r(i).X ^ 2) + (tmpR_r(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(tmpR_r(i).Y), CDblSafty(tmpR_r(i).X))
                    tmpR_r(i).X = m2tX(lngValue1) + (tAngle(i) * Cos((Angle2(i) + (lngValue6 + angle1) * 3.141592 / 180)))
                    tmpR_r(i).Y = m2tY(lngValue2) - (tAngle(i) * Sin((Angle2(i) + (lngValue6 + angle1) * 3.141592 / 180)))
                Next

                ' R entries take edges 5, 4, 3 and 2 in the order they appear in ConPointWork.
                idx = 0
                For i = 0 To 20
                    If ConPointWork(i).Face = "R" Then
                        RAPointWork(i).X = tmpR(idx).X
                        RAPointWork(i).Y = tmpR(idx).Y
                        zPointWork(i).X = tmpR_r(idx).X
                        zPointWork(i).Y = tmpR_r(idx).Y
                        idx = idx + 1
                    End If
                Next

                'Up
                If (intFaceCnt_U > 0) Then
                    i = 0
                    ' The upper point is the midpoint of the closing edge, the lower point is edge
                    ' 1, and the left point is edge 0.
                    tmpU(0).X = tmpMid(6).X
                    tmpU(0).Y = tmpMid(6).Y

                    For i = 0 To intFaceCnt_U - 1
                        tmpU_r(i).X = tmpU(i).X
                        tmpU_r(i).Y = tmpU(i).Y
                    Next
                End If

                'Up
                For i = 0 To intFaceCnt_U - 1
                    tAngle(i) = Sqrt((tmpU(i).X ^ 2) + (tmpU(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(tmpU(i).Y), CDblSafty(tmpU(i).X))
                    tmpU(i).X = lngValue1 + (tAngle(i) * Cos((Angle2(i) + (lngValue6 + angle1) * 3.141592 / 180)))
                    tmpU(i).Y = lngValue2 - (tAngle(i) * Sin((Angle2(i) + (lngValue6 + angle1) * 3.141592 / 180)))
                Next

                'Up
                For i = 0 To intFaceCnt_U - 1
                    tmpU_r(i).X = m2tW(tmpU_r(i).X)
                    tmpU_r(i).Y = m2tH(tmpU_r(i).Y)
                    tAngle(i) = Sqrt((tmpU_r(i).X ^ 2) + (tmpU_r(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(tmpU_r(i).Y), CDblSafty(tmpU_r(i).X))
                    tmpU_r(i).X = m2tX(lngValue1) + (tAngle(i) * Cos((Angle2(i) + (lngValue6 + angle1) * 3.141592 / 180)))
                    tmpU_r(i).Y = m2tY(lngValue2) - (tAngle(i) * Sin((Angle2(i) + (lngValue6 + angle1) * 3.141592 / 180)))
                Next

                idx = 0
                For i = 0 To 20
                    If ConPointWork(i).Face = "U" Then
                        RAPointWork(i).X = tmpU(idx).X
                        RAPointWork(i).Y = tmpU(idx).Y
                        zPointWork(i).X = tmpU_r(idx).X
                        zPointWork(i).Y = tmpU_r(idx).Y
                        idx = idx + 1
                    End If
                Next

                'Dw
                If (intFaceCnt_D > 0) Then
                    i = 0
                    ' Edge 1 lies at the bottom before rotation; with lngValue5 600 it is about
                    ' (-23.7, -270.9).
                    tmpD(0).X = tmpMid(1).X
                    tmpD(0).Y = tmpMid(1).Y

                    For i = 0 To intFaceCnt_D - 1
                        tmpD_r(i).X = tmpD(i).X
                        tmpD_r(i).Y = tmpD(i).Y
                    Next
                End If

                'Dw
                For i = 0 To intFaceCnt_D - 1
                    tAngle(i) = Sqrt((tmpD(i).X ^ 2) + (tmpD(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(tmpD(i).Y), CDblSafty(tmpD(i).X))
                    tmpD(i).X = lngValue1 + (tAngle(i) * Cos((Angle2(i) + (lngValue6 + angle1) * 3.141592 / 180)))
                    tmpD(i).Y = lngValue2 - (tAngle(i) * Sin((Angle2(i) + (lngValue6 + angle1) * 3.141592 / 180)))
                Next

                'Dw
                For i = 0 To intFaceCnt_D - 1
                    tmpD_r(i).X = m2tW(tmpD_r(i).X)
                    tmpD_r(i).Y = m2tH(tmpD_r(i).Y)
                    tAngle(i) = Sqrt((tmpD_r(i).X ^ 2) + (tmpD_r(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(tmpD_r(i).Y), CDblSafty(tmpD_r(i).X))
                    tmpD_r(i).X = m2tX(lngValue1) + (tAngle(i) * Cos((Angle2(i) + (lngValue6 + angle1) * 3.141592 / 180)))
                    tmpD_r(i).Y = m2tY(lngValue2) - (tAngle(i) * Sin((Angle2(i) + (lngValue6 + angle1) * 3.141592 / 180)))
                Next

                idx = 0
                For i = 0 To 20
                    If ConPointWork(i).Face = "D" Then
                        RAPointWork(i).X = tmpD(idx).X
                        RAPointWork(i).Y = tmpD(idx).Y
                        zPointWork(i).X = tmpD_r(idx).X
                        zPointWork(i).Y = tmpD_r(idx).Y
                        idx = idx + 1
                    End If
                Next

            ' Rectangle branch: width from lngValue5, height from lngValue7, with evenly spaced R,
            ' U and D points and one L point.
            Case 41

                ' Rectangle lngValue5 wide and lngValue7 high; lngValue7 is scaled and restored
                ' together with lngValue5. The fifth vertex lies on the left edge and does not
                ' change the outline.
                aXY(0).X = 0 - m2tW(lngValue5 / 2)
                ' The height uses lngValue7, which was scaled by the same factors as the width.
                aXY(0).Y = m2tH(lngValue7 / 2)

                aXY(1).X = m2tW(lngValue5 / 2)
                aXY(1).Y = m2tH(lngValue7 / 2)

                aXY(2).X = m2tW(lngValue5 / 2)
                aXY(2).Y = 0 - m2tH(lngValue7 / 2)

                aXY(3).X = 0 - m2tW(lngValue5 / 2)
                aXY(3).Y = 0 - m2tH(lngValue7 / 2)

                aXY(4).X = 0 - m2tW(lngValue5 / 2)
                aXY(4).Y = 0

                For i = 0 To 4
                    tAngle(i) = Sqrt((aXY(i).X ^ 2) + (aXY(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(aXY(i).Y), CDblSafty(aXY(i).X))
                    aXY(i).X = m2tX(lngValue1) + (tAngle(i) * Cos((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                    aXY(i).Y = m2tY(lngValue2) - (tAngle(i) * Sin((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                Next

                '外形を描く
                bs_1 = CreatePen(PS_SOLID, 1, ColorTranslator.ToOle(Drawing.Color.Black))
                bs_0 = SelectObject(hdc, bs_1)

                '外形の色
                Select Case strColorCodeName
                    Case "Cyan", "CyanNew"
                        col = CreateSolidBrush(RGB(139, 255, 255))

                    Case "Yellow", ""
                        col = CreateSolidBrush(ColorTranslator.ToOle(Drawing.Color.Yellow))

                    Case "SandyBrown"
                        col = CreateSolidBrush(RGB(255, 139, 205))

                    Case "Pink"
                        col = CreateSolidBrush(ColorTranslator.ToOle(Drawing.Color.Pink))

                    Case "Blue"
                        col = CreateSolidBrush(RGB(0, 102, 255))

                End Select

                tcol = SelectObject(hdc, col)
                Polygon(hdc, aXY(0), 5)
                Call SelectObject(hdc, tcol)
                Call DeleteObject(col)

                Call SelectObject(hdc, bs_0)
                Call DeleteObject(bs_1)

                Dim tmpL(10) As POINTAPI
                Dim tmpR(10) As POINTAPI
                Dim tmpU(10) As POINTAPI
                Dim tmpD(10) As POINTAPI
                Dim tmpL_r(10) As POINTAPI
                Dim tmpR_r(10) As POINTAPI
                Dim tmpU_r(10) As POINTAPI
                Dim tmpD_r(10) As POINTAPI
                Dim idx As Short
                ' Spacing value reused for the R, U and D faces; it holds a height step for R and
                ' a width step for U and D.
                Dim tmpy_len As Integer

                'L
                If (intFaceCnt_L > 0) Then
                    i = 0
                    ' One L point at the middle of the left side; with lngValue5 600 it is (-300,
                    ' 0) whatever lngValue7 is.
                    tmpL(0).X = -lngValue5 / 2
                    tmpL(0).Y = 0

                    tmpL_r(0).X = tmpL(0).X
                    tmpL_r(0).Y = tmpL(0).Y
                End If

                'L
                For i = 0 To intFaceCnt_L - 1
                    tAngle(i) = Sqrt((tmpL(i).X ^ 2) + (tmpL(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(tmpL(i).Y), CDblSafty(tmpL(i).X))
                    tmpL(i).X = lngValue1 + (tAngle(i) * Cos((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                    tmpL(i).Y = lngValue2 - (tAngle(i) * Sin((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                Next

                'L
                For i = 0 To intFaceCnt_L - 1
                    tmpL_r(i).X = m2tW(tmpL_r(i).X)
                    tmpL_r(i).Y = m2tH(tmpL_r(i).Y)
                    tAngle(i) = Sqrt((tmpL_r(i).X ^ 2) + (tmpL_r(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(tmpL_r(i).Y), CDblSafty(tmpL_r(i).X))
                    tmpL_r(i).X = m2tX(lngValue1) + (tAngle(i) * Cos((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                    tmpL_r(i).Y = m2tY(lngValue2) - (tAngle(i) * Sin((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                Next

                idx = 0
                For i = 0 To 20
                    If ConPointWork(i).Face = "L" Then
                        RAPointWork(i).X = tmpL(idx).X
                        RAPointWork(i).Y = tmpL(idx).Y
                        zPointWork(i).X = tmpL_r(idx).X
                        zPointWork(i).Y = tmpL_r(idx).Y
                    End If
                Next

                'R
                If (intFaceCnt_R > 0) Then
                    ' Right points are spaced down the height. With lngValue7 400 and three
                    ' points, tmpy_len is 100 and Y is 100, 0 and -100.
                    tmpy_len = lngValue7 / (intFaceCnt_R + 1)

                    For i = 0 To intFaceCnt_R - 1
                        tmpR(i).X = lngValue5 / 2
                        tmpR(i).Y = (lngValue7 / 2) - (tmpy_len * (i + 1))

                        tmpR_r(i).X = tmpR(i).X
                        tmpR_r(i).Y = tmpR(i).Y
                    Next
                End If

                'R
                For i = 0 To intFaceCnt_R - 1
                    tAngle(i) = Sqrt((tmpR(i).X ^ 2) + (tmpR(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(tmpR(i).Y), CDblSafty(tmpR(i).X))
                    tmpR(i).X = lngValue1 + (tAngle(i) * Cos((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                    tmpR(i).Y = lngValue2 - (tAngle(i) * Sin((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                Next

                'R
                For i = 0 To intFaceCnt_R - 1
                    tmpR_r(i).X = m2tW(tmpR_r(i).X)
                    tmpR_r(i).Y = m2tH(tmpR_r(i).Y)
                    tAngle(i) = Sqrt((tmpR_r(i).X ^ 2) + (tmpR_r(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(tmpR_r(i).Y), CDblSafty(tmpR_r(i).X))
                    tmpR_r(i).X = m2tX(lngValue1) + (tAngle(i) * Cos((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                    tmpR_r(i).Y = m2tY(lngValue2) - (tAngle(i) * Sin((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                Next

                ' The n-th R entry gets the n-th point counted from the top.
                idx = 0
                For i = 0 To 20
                    If ConPointWork(i).Face = "R" Then
                        RAPointWork(i).X = tmpR(idx).X
                        RAPointWork(i).Y = tmpR(idx).Y
                        zPointWork(i).X = tmpR_r(idx).X
                        zPointWork(i).Y = tmpR_r(idx).Y
                        idx = idx + 1
                    End If
                Next

                'Up
                If (intFaceCnt_U > 0) Then
                    ' Upper points are spaced left to right across the width. With lngValue5 600
                    ' and two points, X is -100 and 100.
                    tmpy_len = lngValue5 / (intFaceCnt_U + 1)

                    For i = 0 To intFaceCnt_U - 1
                        ' Starts at the left side and steps right by tmpy_len; Y is the top edge
                        ' at half of lngValue7.
                        tmpU(i).X = (-lngValue5 / 2) + (tmpy_len * (i + 1))
                        tmpU(i).Y = lngValue7 / 2

                        tmpU_r(i).X = tmpU(i).X
                        tmpU_r(i).Y = tmpU(i).Y
                    Next
                End If

                'Up
                For i = 0 To intFaceCnt_U - 1
                    tAngle(i) = Sqrt((tmpU(i).X ^ 2) + (tmpU(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(tmpU(i).Y), CDblSafty(tmpU(i).X))
                    tmpU(i).X = lngValue1 + (tAngle(i) * Cos((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                    tmpU(i).Y = lngValue2 - (tAngle(i) * Sin((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                Next

                'Up
                For i = 0 To intFaceCnt_U - 1
                    tmpU_r(i).X = m2tW(tmpU_r(i).X)
                    tmpU_r(i).Y = m2tH(tmpU_r(i).Y)
                    tAngle(i) = Sqrt((tmpU_r(i).X ^ 2) + (tmpU_r(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(tmpU_r(i).Y), CDblSafty(tmpU_r(i).X))
                    tmpU_r(i).X = m2tX(lngValue1) + (tAngle(i) * Cos((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                    tmpU_r(i).Y = m2tY(lngValue2) - (tAngle(i) * Sin((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                Next

                idx = 0
                For i = 0 To 20
                    If ConPointWork(i).Face = "U" Then
                        RAPointWork(i).X = tmpU(idx).X
                        RAPointWork(i).Y = tmpU(idx).Y
                        zPointWork(i).X = tmpU_r(idx).X
                        zPointWork(i).Y = tmpU_r(idx).Y
                        idx = idx + 1
                    End If
                Next

                'Dw
                If (intFaceCnt_D > 0) Then
                    ' Lower points run right to left. With lngValue5 600 and two points, X is 100
                    ' and -100. tmpy_len is Integer, so the spacing is rounded.
                    tmpy_len = lngValue5 / (intFaceCnt_D + 1)

                    For i = 0 To intFaceCnt_D - 1
                        ' Starts at the right side and steps left, so D points run the opposite
                        ' way round from U points.
                        tmpD(i).X = (lngValue5 / 2) - (tmpy_len * (i + 1))
                        tmpD(i).Y = -lngValue7 / 2

                        tmpD_r(i).X = tmpD(i).X
                        tmpD_r(i).Y = tmpD(i).Y
                    Next
                End If

                'Dw
                For i = 0 To intFaceCnt_D - 1
                    tAngle(i) = Sqrt((tmpD(i).X ^ 2) + (tmpD(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(tmpD(i).Y), CDblSafty(tmpD(i).X))
                    tmpD(i).X = lngValue1 + (tAngle(i) * Cos((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                    tmpD(i).Y = lngValue2 - (tAngle(i) * Sin((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                Next

                'Dw
                For i = 0 To intFaceCnt_D - 1
                    tmpD_r(i).X = m2tW(tmpD_r(i).X)
                    tmpD_r(i).Y = m2tH(tmpD_r(i).Y)
                    tAngle(i) = Sqrt((tmpD_r(i).X ^ 2) + (tmpD_r(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(tmpD_r(i).Y), CDblSafty(tmpD_r(i).X))
                    tmpD_r(i).X = m2tX(lngValue1) + (tAngle(i) * Cos((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                    tmpD_r(i).Y = m2tY(lngValue2) - (tAngle(i) * Sin((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                Next

                ' D entries take the points from right to left in ConPointWork order.
                idx = 0
                For i = 0 To 20
                    If ConPointWork(i).Face = "D" Then
                        RAPointWork(i).X = tmpD(idx).X
                        RAPointWork(i).Y = tmpD(idx).Y
                        zPointWork(i).X = tmpD_r(idx).X
                        zPointWork(i).Y = tmpD_r(idx).Y
                        idx = idx + 1
                    End If
                Next

            ' Codes 42 to 47 draw the same rectangle as 41; they differ in how the connection
            ' points on each face are spaced and ordered.
            Case 42 To 47

                aXY(0).X = 0 - m2tW(lngValue5 / 2)
                aXY(0).Y = m2tH(lngValue7 / 2)

                aXY(1).X = m2tW(lngValue5 / 2)
                aXY(1).Y = m2tH(lngValue7 / 2)

                aXY(2).X = m2tW(lngValue5 / 2)
                aXY(2).Y = 0 - m2tH(lngValue7 / 2)

                aXY(3).X = 0 - m2tW(lngValue5 / 2)
                aXY(3).Y = 0 - m2tH(lngValue7 / 2)

                aXY(4).X = 0 - m2tW(lngValue5 / 2)
                aXY(4).Y = 0

                For i = 0 To 4
                    tAngle(i) = Sqrt((aXY(i).X ^ 2) + (aXY(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(aXY(i).Y), CDblSafty(aXY(i).X))
                    aXY(i).X = m2tX(lngValue1) + (tAngle(i) * Cos((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                    aXY(i).Y = m2tY(lngValue2) - (tAngle(i) * Sin((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                Next

                '外形を描く
                bs_1 = CreatePen(PS_SOLID, 1, ColorTranslator.ToOle(Drawing.Color.Black))
                bs_0 = SelectObject(hdc, bs_1)

                '外形の色
                Select Case strColorCodeName
                    Case "Cyan", "CyanNew"
                        col = CreateSolidBrush(RGB(139, 255, 255))

                    Case "Yellow", ""
                        col = CreateSolidBrush(ColorTranslator.ToOle(Drawing.Color.Yellow))

                    Case "SandyBrown"
                        col = CreateSolidBrush(RGB(255, 139, 205))

                    Case "Pink"
                        col = CreateSolidBrush(ColorTranslator.ToOle(Drawing.Color.Pink))

                    Case "Blue"
                        col = CreateSolidBrush(RGB(0, 102, 255))

                End Select

                tcol = SelectObject(hdc, col)
                Polygon(hdc, aXY(0), 5)
                Call SelectObject(hdc, tcol)
                Call DeleteObject(col)

                Call SelectObject(hdc, bs_0)
                Call DeleteObject(bs_1)

                Dim tmpL(10) As POINTAPI
                Dim tmpR(10) As POINTAPI
                Dim tmpU(10) As POINTAPI
                Dim tmpD(10) As POINTAPI
                Dim tmpL_r(10) As POINTAPI
                Dim tmpR_r(10) As POINTAPI
                Dim tmpU_r(10) As POINTAPI
                Dim tmpD_r(10) As POINTAPI
                Dim idx As Short
                Dim dx As Integer
                ' tmpz is scratch space shared by all four faces and is overwritten before each
                ' use.
                Dim tmpz(10) As POINTAPI

                'L
                If (intFaceCnt_L > 0) Then
                    ' L points are spaced down the left side by height; with lngValue7 400 and two
                    ' points, dx rounds to 133 and Y is 67 and -66.
                    dx = lngValue7 / (intFaceCnt_L + 1)

                    For i = 0 To intFaceCnt_L - 1
                        tmpz(i).X = -lngValue5 / 2
                        tmpz(i).Y = (lngValue7 / 2) - (dx * (i + 1))
                    Next

                    ' Only the first two spaced points are used. Codes 42 to 44 keep them in
                    ' spacing order; 45 to 47 swap them, which reverses connection order on this
                    ' face.
                    Select Case pag
                        Case 42, 43, 44
                            ' Codes 42 to 44 copy the first two spaced points unchanged.
                            tmpL(0).X = tmpz(0).X
                            tmpL(0).Y = tmpz(0).Y

                            tmpL_r(0).X = tmpL(0).X
                            tmpL_r(0).Y = tmpL(0).Y

                            tmpL(1).X = tmpz(1).X
                            tmpL(1).Y = tmpz(1).Y

                            tmpL_r(1).X = tmpL(1).X
                            tmpL_r(1).Y = tmpL(1).Y

                        Case 45, 46, 47
                            ' Min picks index 1 when there are two or more points and index 0 when
                            ' there is one, so a single point never reads an unfilled tmpz slot.
                            tmpL(0).X = tmpz(Min(intFaceCnt_L - 1, 1)).X
                            tmpL(0).Y = tmpz(Min(intFaceCnt_L - 1, 1)).Y

                            tmpL_r(0).X = tmpL(0).X
                            tmpL_r(0).Y = tmpL(0).Y

                            ' The first spaced point goes second, which completes the swap.
                            tmpL(1).X = tmpz(0).X
                            tmpL(1).Y = tmpz(0).Y

                            tmpL_r(1).X = tmpL(1).X
                            tmpL_r(1).Y = tmpL(1).Y
                    End Select
                End If

                'L
                For i = 0 To intFaceCnt_L - 1
                    ' Codes 42 to 47 rotate by the plain lngValue6, with no extra turn.
                    tAngle(i) = Sqrt((tmpL(i).X ^ 2) + (tmpL(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(tmpL(i).Y), CDblSafty(tmpL(i).X))
                    tmpL(i).X = lngValue1 + (tAngle(i) * Cos((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                    tmpL(i).Y = lngValue2 - (tAngle(i) * Sin((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                Next

                'L
                For i = 0 To intFaceCnt_L - 1
                    tmpL_r(i).X = m2tW(tmpL_r(i).X)
                    tmpL_r(i).Y = m2tH(tmpL_r(i).Y)
                    tAngle(i) = Sqrt((tmpL_r(i).X ^ 2) + (tmpL_r(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(tmpL_r(i).Y), CDblSafty(tmpL_r(i).X))
                    tmpL_r(i).X = m2tX(lngValue1) + (tAngle(i) * Cos((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                    tmpL_r(i).Y = m2tY(lngValue2) - (tAngle(i) * Sin((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                Next

                ' Unlike the other outlines, idx advances here, so the first two L entries get
                ' different points.
                idx = 0
                For i = 0 To 20
                    If ConPointWork(i).Face = "L" Then
                        RAPointWork(i).X = tmpL(idx).X
                        RAPointWork(i).Y = tmpL(idx).Y
                        zPointWork(i).X = tmpL_r(idx).X
                        zPointWork(i).Y = tmpL_r(idx).Y
                        idx = idx + 1
                    End If
                Next

                'R
                If (intFaceCnt_R > 0) Then
                    ' The right spacing uses the height. With lngValue7 400 and two points, dx
                    ' rounds to 133 and Y is 67 and -66.
                    dx = lngValue7 / (intFaceCnt_R + 1)

                    For i = 0 To intFaceCnt_R - 1
                        tmpz(i).X = lngValue5 / 2
                        tmpz(i).Y = (lngValue7 / 2) - (dx * (i + 1))
                    Next

                    Select Case pag
                        Case 42, 43, 44
                            tmpR(0).X = tmpz(0).X
                            tmpR(0).Y = tmpz(0).Y

                            tmpR_r(0).X = tmpR(0).X
                            tmpR_r(0).Y = tmpR(0).Y

                            tmpR(1).X = tmpz(1).X
                            tmpR(1).Y = tmpz(1).Y

                            tmpR_r(1).X = tmpR(1).X
                            tmpR_r(1).Y = tmpR(1).Y

                        Case 45, 46, 47
                            ' Same swap as on the left face: with two points the lower one comes
                            ' first.
                            tmpR(0).X = tmpz(Min(intFaceCnt_R - 1, 1)).X
                            tmpR(0).Y = tmpz(Min(intFaceCnt_R - 1, 1)).Y

                            tmpR_r(0).X = tmpR(0).X
                            tmpR_r(0).Y = tmpR(0).Y

                            tmpR(1).X = tmpz(0).X
                            tmpR(1).Y = tmpz(0).Y

                            tmpR_r(1).X = tmpR(1).X
                            tmpR_r(1).Y = tmpR(1).Y
                    End Select
                End If

                'R
                For i = 0 To intFaceCnt_R - 1
                    tAngle(i) = Sqrt((tmpR(i).X ^ 2) + (tmpR(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(tmpR(i).Y), CDblSafty(tmpR(i).X))
                    tmpR(i).X = lngValue1 + (tAngle(i) * Cos((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                    tmpR(i).Y = lngValue2 - (tAngle(i) * Sin((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                Next

                'R
                For i = 0 To intFaceCnt_R - 1
                    tmpR_r(i).X = m2tW(tmpR_r(i).X)
                    tmpR_r(i).Y = m2tH(tmpR_r(i).Y)
                    tAngle(i) = Sqrt((tmpR_r(i).X ^ 2) + (tmpR_r(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(tmpR_r(i).Y), CDblSafty(tmpR_r(i).X))
                    tmpR_r(i).X = m2tX(lngValue1) + (tAngle(i) * Cos((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                    tmpR_r(i).Y = m2tY(lngValue2) - (tAngle(i) * Sin((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                Next

                idx = 0
                For i = 0 To 20
                    If ConPointWork(i).Face = "R" Then
                        RAPointWork(i).X = tmpR(idx).X
                        RAPointWork(i).Y = tmpR(idx).Y
                        zPointWork(i).X = tmpR_r(idx).X
                        zPointWork(i).Y = tmpR_r(idx).Y
                        idx = idx + 1
                    End If
                Next

                'Up
                If (intFaceCnt_U > 0) Then
                    ' Upper points are spaced left to right; the lower ones in the D block run
                    ' right to left. Each pair is then swapped for codes 45 to 47.
                    dx = lngValue5 / (intFaceCnt_U + 1)

                    For i = 0 To intFaceCnt_U - 1
                        ' With lngValue5 600 and two points, dx is 200 and X is -100 and 100 along
                        ' the top.
                        tmpz(i).X = (-lngValue5 / 2) + (dx * (i + 1))
                        tmpz(i).Y = lngValue7 / 2
                    Next

                    Select Case pag
                        Case 42, 43, 44
                            tmpU(0).X = tmpz(0).X
                            tmpU(0).Y = tmpz(0).Y

                            tmpU_r(0).X = tmpU(0).X
                            tmpU_r(0).Y = tmpU(0).Y

                            tmpU(1).X = tmpz(1).X
                            tmpU(1).Y = tmpz(1).Y

                            tmpU_r(1).X = tmpU(1).X
                            tmpU_r(1).Y = tmpU(1).Y

                        Case 45, 46, 47
                            tmpU(0).X = tmpz(Min(intFaceCnt_U - 1, 1)).X
                            tmpU(0).Y = tmpz(Min(intFaceCnt_U - 1, 1)).Y

                            tmpU_r(0).X = tmpU(0).X
                            tmpU_r(0).Y = tmpU(0).Y

                            tmpU(1).X = tmpz(0).X
                            tmpU(1).Y = tmpz(0).Y

                            tmpU_r(1).X = tmpU(1).X
                            tmpU_r(1).Y = tmpU(1).Y
                    End Select
                End If

                'Up
                For i = 0 To intFaceCnt_U - 1
                    tAngle(i) = Sqrt((tmpU(i).X ^ 2) + (tmpU(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(tmpU(i).Y), CDblSafty(tmpU(i).X))
                    tmpU(i).X = lngValue1 + (tAngle(i) * Cos((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                    tmpU(i).Y = lngValue2 - (tAngle(i) * Sin((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                Next

                'Up
                For i = 0 To intFaceCnt_U - 1
                    tmpU_r(i).X = m2tW(tmpU_r(i).X)
                    tmpU_r(i).Y = m2tH(tmpU_r(i).Y)
                    tAngle(i) = Sqrt((tmpU_r(i).X ^ 2) + (tmpU_r(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(tmpU_r(i).Y), CDblSafty(tmpU_r(i).X))
                    tmpU_r(i).X = m2tX(lngValue1) + (tAngle(i) * Cos((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                    tmpU_r(i).Y = m2tY(lngValue2) - (tAngle(i) * Sin((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                Next

                idx = 0
                For i = 0 To 20
                    If ConPointWork(i).Face = "U" Then
                        RAPointWork(i).X = tmpU(idx).X
                        RAPointWork(i).Y = tmpU(idx).Y
                        zPointWork(i).X = tmpU_r(idx).X
                        zPointWork(i).Y = tmpU_r(idx).Y
                        idx = idx + 1
                    End If
                Next

                'Dw
                If (intFaceCnt_D > 0) Then
                    dx = lngValue5 / (intFaceCnt_D + 1)

                    For i = 0 To intFaceCnt_D - 1
                        ' With lngValue5 600 and two points, X is 100 and -100 along the bottom.
                        tmpz(i).X = (lngValue5 / 2) - (dx * (i + 1))
                        tmpz(i).Y = -lngValue7 / 2
                    Next

                    Select Case pag
                        Case 42, 43, 44
                            tmpD(0).X = tmpz(0).X
                            tmpD(0).Y = tmpz(0).Y

                            tmpD_r(0).X = tmpD(0).X
                            tmpD_r(0).Y = tmpD(0).Y

                            tmpD(1).X = tmpz(1).X
                            tmpD(1).Y = tmpz(1).Y

                            tmpD_r(1).X = tmpD(1).X
                            tmpD_r(1).Y = tmpD(1).Y

                        Case 45, 46, 47
                            ' For codes 45 to 47 the first D entry gets the second spaced point,
                            ' -100 in the example above.
                            tmpD(0).X = tmpz(Min(intFaceCnt_D - 1, 1)).X
                            tmpD(0).Y = tmpz(Min(intFaceCnt_D - 1, 1)).Y

                            tmpD_r(0).X = tmpD(0).X
                            tmpD_r(0).Y = tmpD(0).Y

                            tmpD(1).X = tmpz(0).X
                            tmpD(1).Y = tmpz(0).Y

                            tmpD_r(1).X = tmpD(1).X
                            tmpD_r(1).Y = tmpD(1).Y
                    End Select
                End If

                'Dw
                For i = 0 To intFaceCnt_D - 1
                    tAngle(i) = Sqrt((tmpD(i).X ^ 2) + (tmpD(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(tmpD(i).Y), CDblSafty(tmpD(i).X))
                    tmpD(i).X = lngValue1 + (tAngle(i) * Cos((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                    tmpD(i).Y = lngValue2 - (tAngle(i) * Sin((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                Next

                'Dw
                For i = 0 To intFaceCnt_D - 1
                    tmpD_r(i).X = m2tW(tmpD_r(i).X)
                    tmpD_r(i).Y = m2tH(tmpD_r(i).Y)
                    tAngle(i) = Sqrt((tmpD_r(i).X ^ 2) + (tmpD_r(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(tmpD_r(i).Y), CDblSafty(tmpD_r(i).X))
                    tmpD_r(i).X = m2tX(lngValue1) + (tAngle(i) * Cos((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                    tmpD_r(i).Y = m2tY(lngValue2) - (tAngle(i) * Sin((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                Next

                idx = 0
                For i = 0 To 20
                    If ConPointWork(i).Face = "D" Then
                        RAPointWork(i).X = tmpD(idx).X
                        RAPointWork(i).Y = tmpD(idx).Y
                        zPointWork(i).X = tmpD_r(idx).X
                        zPointWork(i).Y = tmpD_r(idx).Y
                        idx = idx + 1
                    End If
                Next

            ' Eight-sided branch for codes 71 to 76 and 80: one L point and one R point from fixed
            ' edges, and up to three U and three D points whose order depends on the code.
            Case 71 To 76, 80

                Dim P_ANGLE As Single = 0.017453289
                Dim angBase As Short = 0
                Dim ang As Short
                Dim angIn As Short
                Dim kaku8(10) As POINTAPI

                ' Eight vertices 45 degrees apart at half of lngValue5, placed opposite their
                ' nominal angle by the negative factor. They are then turned a further -22 degrees
                ' on top of lngValue6.
                For i = 0 To 7
                    ' A constant 45-degree step puts the vertices at nominal 0, 45 and so on up to
                    ' 315 degrees.
                    angIn = 45

                    ' With lngValue5 600, model vertex 0 is (-300, 0) and vertex 2 is (0, -300),
                    ' because the negative factor flips each one through the centre.
                    aXY(i).X = 0 + Cos((angBase + ang) * P_ANGLE) * -m2tW(lngValue5) / 2
                    aXY(i).Y = 0 + Sin((angBase + ang) * P_ANGLE) * -m2tH(lngValue5) / 2

                    kaku8(i).X = Cos((angBase + ang) * P_ANGLE) * -lngValue5 / 2
                    kaku8(i).Y = Sin((angBase + ang) * P_ANGLE) * -lngValue5 / 2

                    ang = ang + angIn
                Next

                ' -22 degrees is added to lngValue6 in this branch's outline and point rotations,
                ' turning everything clockwise on screen.
                Dim angle1 As Integer = -22   '角度を設定

                For i = 0 To 7
                    tAngle(i) = Sqrt((aXY(i).X ^ 2) + (aXY(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(aXY(i).Y), CDblSafty(aXY(i).X))
                    aXY(i).X = m2tX(lngValue1) + (tAngle(i) * Cos((Angle2(i) + (lngValue6 + angle1) * 3.141592 / 180)))
                    aXY(i).Y = m2tY(lngValue2) - (tAngle(i) * Sin((Angle2(i) + (lngValue6 + angle1) * 3.141592 / 180)))
                Next

                '外形を描く
                bs_1 = CreatePen(PS_SOLID, 1, ColorTranslator.ToOle(Drawing.Color.Black))
                bs_0 = SelectObject(hdc, bs_1)

                '外形の色
                Select Case strColorCodeName
                    Case "Cyan", "CyanNew"
                        col = CreateSolidBrush(RGB(139, 255, 255))

                    Case "Yellow", ""
                        col = CreateSolidBrush(ColorTranslator.ToOle(Drawing.Color.Yellow))

                    Case "SandyBrown"
                        col = CreateSolidBrush(RGB(255, 139, 205))

                    Case "Pink"
                        col = CreateSolidBrush(ColorTranslator.ToOle(Drawing.Color.Pink))

                    Case "Blue"
                        col = CreateSolidBrush(RGB(0, 102, 255))

                End Select

                tcol = SelectObject(hdc, col)
                ' All eight slots of aXY are used here.
                Polygon(hdc, aXY(0), 8)
                Call SelectObject(hdc, tcol)
                Call DeleteObject(col)

                Call SelectObject(hdc, bs_0)
                Call DeleteObject(bs_1)

                Dim tmpMid(10) As POINTAPI

                ' tmpMid(i) is the midpoint of edge i to i+1; index 7 closes back to vertex 0.
                For i = 0 To 7
                    If i = 7 Then
                        ' With lngValue5 600, vertex 7 is about (-212.1, 212.1), so edge 7 is
                        ' about (-256.1, 106.1), on the upper left.
                        tmpMid(i).X = (kaku8(i).X + kaku8(0).X) / 2
                        tmpMid(i).Y = (kaku8(i).Y + kaku8(0).Y) / 2
                    Else
                        ' Edge 0, from (-300, 0) to about (-212.1, -212.1), is about (-256.1,
                        ' -106.1) for lngValue5 600; it becomes the L point.
                        tmpMid(i).X = (kaku8(i).X + kaku8(i + 1).X) / 2
                        tmpMid(i).Y = (kaku8(i).Y + kaku8(i + 1).Y) / 2
                    End If
                Next

                Dim tmpL(10) As POINTAPI
                Dim tmpR(10) As POINTAPI
                Dim tmpU(10) As POINTAPI
                Dim tmpD(10) As POINTAPI
                Dim tmpL_r(10) As POINTAPI
                Dim tmpR_r(10) As POINTAPI
                Dim tmpU_r(10) As POINTAPI
                Dim tmpD_r(10) As POINTAPI
                Dim idx As Short

                'L
                If (intFaceCnt_L > 0) Then
                    i = 0
                    tmpL(0).X = tmpMid(0).X
                    tmpL(0).Y = tmpMid(0).Y

                    tmpL_r(0).X = tmpL(0).X
                    tmpL_r(0).Y = tmpL(0).Y
                End If

                'L
                For i = 0 To intFaceCnt_L - 1
                    tAngle(i) = Sqrt((tmpL(i).X ^ 2) + (tmpL(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(tmpL(i).Y), CDblSafty(tmpL(i).X))
                    tmpL(i).X = lngValue1 + (tAngle(i) * Cos((Angle2(i) + (lngValue6 + angle1) * 3.141592 / 180)))
                    tmpL(i).Y = lngValue2 - (tAngle(i) * Sin((Angle2(i) + (lngValue6 + angle1) * 3.141592 / 180)))
                Next

                'L
                For i = 0 To intFaceCnt_L - 1
                    tmpL_r(i).X = m2tW(tmpL_r(i).X)
                    tmpL_r(i).Y = m2tH(tmpL_r(i).Y)
                    tAngle(i) = Sqrt((tmpL_r(i).X ^ 2) + (tmpL_r(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(tmpL_r(i).Y), CDblSafty(tmpL_r(i).X))
                    tmpL_r(i).X = m2tX(lngValue1) + (tAngle(i) * Cos((Angle2(i) + (lngValue6 + angle1) * 3.141592 / 180)))
                    tmpL_r(i).Y = m2tY(lngValue2) - (tAngle(i) * Sin((Angle2(i) + (lngValue6 + angle1) * 3.141592 / 180)))
                Next

                idx = 0
                For i = 0 To 20
                    If ConPointWork(i).Face = "L" Then
                        RAPointWork(i).X = tmpL(idx).X
                        RAPointWork(i).Y = tmpL(idx).Y
                        zPointWork(i).X = tmpL_r(idx).X
                        zPointWork(i).Y = tmpL_r(idx).Y
                    End If
                Next

                'R
                i = 0
                ' The single right point is edge midpoint 4, set whatever intFaceCnt_R is.
                tmpR(0).X = tmpMid(4).X
                ' Edge 4 is about (256.1, 106.1) with lngValue5 600, on the upper right.
                tmpR(0).Y = tmpMid(4).Y

                For i = 0 To intFaceCnt_R - 1
                    tmpR_r(i).X = tmpR(i).X
                    tmpR_r(i).Y = tmpR(i).Y
                Next

                'R
                For i = 0 To intFaceCnt_R - 1
                    tAngle(i) = Sqrt((tmpR(i).X ^ 2) + (tmpR(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(tmpR(i).Y), CDblSafty(tmpR(i).X))
                    tmpR(i).X = lngValue1 + (tAngle(i) * Cos((Angle2(i) + (lngValue6 + angle1) * 3.141592 / 180)))
                    tmpR(i).Y = lngValue2 - (tAngle(i) * Sin((Angle2(i) + (lngValue6 + angle1) * 3.141592 / 180)))
                Next

                'R
                For i = 0 To intFaceCnt_R - 1
                    tmpR_r(i).X = m2tW(tmpR_r(i).X)
                    tmpR_r(i).Y = m2tH(tmpR_r(i).Y)
                    tAngle(i) = Sqrt((tmpR_r(i).X ^ 2) + (tmpR_r(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(tmpR_r(i).Y), CDblSafty(tmpR_r(i).X))
                    tmpR_r(i).X = m2tX(lngValue1) + (tAngle(i) * Cos((Angle2(i) + (lngValue6 + angle1) * 3.141592 / 180)))
                    tmpR_r(i).Y = m2tY(lngValue2) - (tAngle(i) * Sin((Angle2(i) + (lngValue6 + angle1) * 3.141592 / 180)))
                Next

                idx = 0
                For i = 0 To 20
                    If ConPointWork(i).Face = "R" Then
                        RAPointWork(i).X = tmpR(idx).X
                        RAPointWork(i).Y = tmpR(idx).Y
                        zPointWork(i).X = tmpR_r(idx).X
                        zPointWork(i).Y = tmpR_r(idx).Y
                        idx = idx + 1
                    End If
                Next

                'Up
                If (intFaceCnt_U > 0) Then
                    i = 0
                    ' Three upper points come from edge midpoints 7, 6, 5 for codes 71 to 73 and
                    ' 80, and in reverse for 74 to 76. A count above three reads slots not filled
                    ' here.
                    Select Case pag
                        Case 71, 72, 73, 80
                            ' Edges 7, 6 and 5 are about (-256.1, 106.1), (-106.1, 256.1) and
                            ' (106.1, 256.1) for lngValue5 600, so this order runs left to right
                            ' over the top.
                            tmpU(0).X = tmpMid(7).X
                            tmpU(0).Y = tmpMid(7).Y

                            tmpU(1).X = tmpMid(6).X
                            tmpU(1).Y = tmpMid(6).Y

                            tmpU(2).X = tmpMid(5).X
                            tmpU(2).Y = tmpMid(5).Y

                        Case 74, 75, 76
                            ' The reversed order runs right to left over the top.
                            tmpU(0).X = tmpMid(5).X
                            tmpU(0).Y = tmpMid(5).Y

                            tmpU(1).X = tmpMid(6).X
                            tmpU(1).Y = tmpMid(6).Y

                            tmpU(2).X = tmpMid(7).X
                            tmpU(2).Y = tmpMid(7).Y
                    End Select

                    ' The screen copies are made after the Select, so they follow whichever order
                    ' was chosen.
                    For i = 0 To intFaceCnt_U - 1
                        tmpU_r(i).X = tmpU(i).X
                        tmpU_r(i).Y = tmpU(i).Y
                    Next
                End If

                'Up
                For i = 0 To intFaceCnt_U - 1
                    tAngle(i) = Sqrt((tmpU(i).X ^ 2) + (tmpU(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(tmpU(i).Y), CDblSafty(tmpU(i).X))
                    tmpU(i).X = lngValue1 + (tAngle(i) * Cos((Angle2(i) + (lngValue6 + angle1) * 3.141592 / 180)))
                    tmpU(i).Y = lngValue2 - (tAngle(i) * Sin((Angle2(i) + (lngValue6 + angle1) * 3.141592 / 180)))
                Next

                'Up
                For i = 0 To intFaceCnt_U - 1
                    tmpU_r(i).X = m2tW(tmpU_r(i).X)
                    tmpU_r(i).Y = m2tH(tmpU_r(i).Y)
                    tAngle(i) = Sqrt((tmpU_r(i).X ^ 2) + (tmpU_r(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(tmpU_r(i).Y), CDblSafty(tmpU_r(i).X))
                    tmpU_r(i).X = m2tX(lngValue1) + (tAngle(i) * Cos((Angle2(i) + (lngValue6 + angle1) * 3.141592 / 180)))
                    tmpU_r(i).Y = m2tY(lngValue2) - (tAngle(i) * Sin((Angle2(i) + (lngValue6 + angle1) * 3.141592 / 180)))
                Next

                ' U entries receive the top points in the order chosen by the code.
                idx = 0
                For i = 0 To 20
                    If ConPointWork(i).Face = "U" Then
                        RAPointWork(i).X = tmpU(idx).X
                        RAPointWork(i).Y = tmpU(idx).Y
                        zPointWork(i).X = tmpU_r(idx).X
                        zPointWork(i).Y = tmpU_r(idx).Y
                        idx = idx + 1
                    End If
                Next

                'Dw
                If (intFaceCnt_D > 0) Then
                    i = 0
                    ' Lower points come from edge midpoints 3, 2, 1, or 1, 2, 3 for codes 74 to
                    ' 76, mirroring the upper order.
                    Select Case pag
                        Case 71, 72, 73, 80
                            ' Edges 3, 2 and 1 are about (256.1, -106.1), (106.1, -256.1) and
                            ' (-106.1, -256.1) for lngValue5 600, so this order runs right to left
                            ' along the bottom.
                            tmpD(0).X = tmpMid(3).X
                            tmpD(0).Y = tmpMid(3).Y

                            tmpD(1).X = tmpMid(2).X
                            tmpD(1).Y = tmpMid(2).Y

                            tmpD(2).X = tmpMid(1).X
                            tmpD(2).Y = tmpMid(1).Y

                        Case 74, 75, 76
                            ' Codes 74 to 76 run left to right along the bottom.
                            tmpD(0).X = tmpMid(1).X
                            tmpD(0).Y = tmpMid(1).Y

                            tmpD(1).X = tmpMid(2).X
                            tmpD(1).Y = tmpMid(2).Y

                            tmpD(2).X = tmpMid(3).X
                            tmpD(2).Y = tmpMid(3).Y
                    End Select

                    For i = 0 To intFaceCnt_D - 1
                        tmpD_r(i).X = tmpD(i).X
                        tmpD_r(i).Y = tmpD(i).Y
                    Next
                End If

                'Dw
                For i = 0 To intFaceCnt_D - 1
                    tAngle(i) = Sqrt((tmpD(i).X ^ 2) + (tmpD(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(tmpD(i).Y), CDblSafty(tmpD(i).X))
                    tmpD(i).X = lngValue1 + (tAngle(i) * Cos((Angle2(i) + (lngValue6 + angle1) * 3.141592 / 180)))
                    tmpD(i).Y = lngValue2 - (tAngle(i) * Sin((Angle2(i) + (lngValue6 + angle1) * 3.141592 / 180)))
                Next

                'Dw
                For i = 0 To intFaceCnt_D - 1
                    tmpD_r(i).X = m2tW(tmpD_r(i).X)
                    tmpD_r(i).Y = m2tH(tmpD_r(i).Y)
                    tAngle(i) = Sqrt((tmpD_r(i).X ^ 2) + (tmpD_r(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(tmpD_r(i).Y), CDblSafty(tmpD_r(i).X))
                    tmpD_r(i).X = m2tX(lngValue1) + (tAngle(i) * Cos((Angle2(i) + (lngValue6 + angle1) * 3.141592 / 180)))
                    tmpD_r(i).Y = m2tY(lngValue2) - (tAngle(i) * Sin((Angle2(i) + (lngValue6 + angle1) * 3.141592 / 180)))
                Next

                idx = 0
                For i = 0 To 20
                    If ConPointWork(i).Face = "D" Then
                        RAPointWork(i).X = tmpD(idx).X
                        RAPointWork(i).Y = tmpD(idx).Y
                        zPointWork(i).X = tmpD_r(idx).X
                        zPointWork(i).Y = tmpD_r(idx).Y
                        idx = idx + 1
                    End If
                Next

            ' Triangle branch: draws three vertices and works out only L and R points.
            Case 3

                ' Triangle pointing right: the left side is lngValue5 high, and the tip sits
                ' lngValue5 to its right.
                aXY(0).X = 0 - m2tW(lngValue5 / 2)
                ' With lngValue5 600 the values passed in are 300 each way, so the unscaled
                ' vertices are (-300, 300), (300, 0) and (-300, -300).
                aXY(0).Y = m2tW(lngValue5 / 2)

                aXY(1).X = m2tW(lngValue5 / 2)
                aXY(1).Y = 0

                aXY(2).X = 0 - m2tW(lngValue5 / 2)
                aXY(2).Y = 0 - m2tW(lngValue5 / 2)

                ' Only three vertices exist, so the loop stops at 2.
                For i = 0 To 2
                    tAngle(i) = Sqrt((aXY(i).X ^ 2) + (aXY(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(aXY(i).Y), CDblSafty(aXY(i).X))
                    aXY(i).X = m2tX(lngValue1) + (tAngle(i) * Cos((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                    aXY(i).Y = m2tY(lngValue2) - (tAngle(i) * Sin((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                Next

                '外形の色
                Select Case strColorCodeName
                    Case "Cyan", "CyanNew"
                        col = CreateSolidBrush(RGB(139, 255, 255))

                    Case "Yellow", ""
                        col = CreateSolidBrush(ColorTranslator.ToOle(Drawing.Color.Yellow))

                    Case "SandyBrown"
                        col = CreateSolidBrush(RGB(255, 139, 205))

                    Case "Pink"
                        col = CreateSolidBrush(ColorTranslator.ToOle(Drawing.Color.Pink))

                    Case "Blue"
                        col = CreateSolidBrush(RGB(0, 102, 255))

                End Select

                ' Here the brush is selected before the pen. Both are still put back before they
                ' are deleted.
                tcol = SelectObject(hdc, col)

                '外形を描く
                bs_1 = CreatePen(PS_SOLID, 1, ColorTranslator.ToOle(Drawing.Color.Black))
                ' Polygon uses whatever pen and brush are current when it runs, so selecting the
                ' pen second gives the same drawing as in the other branches.
                bs_0 = SelectObject(hdc, bs_1)

                Polygon(hdc, aXY(0), 3)
                Call SelectObject(hdc, tcol)
                Call DeleteObject(col)

                Call SelectObject(hdc, bs_0)
                Call DeleteObject(bs_1)

                ' No U or D points are worked out for the triangle. Entries with those faces keep
                ' whatever RAPointWork and zPointWork held before.
                Dim tmpL(10) As POINTAPI
                Dim tmpR(10) As POINTAPI
                Dim tmpL_r(10) As POINTAPI
                Dim tmpR_r(10) As POINTAPI
                Dim idx As Short

                'L
                If (intFaceCnt_L > 0) Then
                    i = 0
                    ' The L point is the middle of the left side, (-300, 0) for lngValue5 600.
                    tmpL(0).X = -lngValue5 / 2
                    tmpL(0).Y = 0

                    tmpL_r(0).X = tmpL(0).X
                    tmpL_r(0).Y = tmpL(0).Y
                End If

                'L
                For i = 0 To intFaceCnt_L - 1
                    tAngle(i) = Sqrt((tmpL(i).X ^ 2) + (tmpL(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(tmpL(i).Y), CDblSafty(tmpL(i).X))
                    tmpL(i).X = lngValue1 + (tAngle(i) * Cos((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                    tmpL(i).Y = lngValue2 - (tAngle(i) * Sin((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                Next

                'L
                For i = 0 To intFaceCnt_L - 1
                    tmpL_r(i).X = m2tW(tmpL_r(i).X)
                    tmpL_r(i).Y = m2tH(tmpL_r(i).Y)
                    tAngle(i) = Sqrt((tmpL_r(i).X ^ 2) + (tmpL_r(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(tmpL_r(i).Y), CDblSafty(tmpL_r(i).X))
                    tmpL_r(i).X = m2tX(lngValue1) + (tAngle(i) * Cos((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                    tmpL_r(i).Y = m2tY(lngValue2) - (tAngle(i) * Sin((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                Next

                idx = 0
                ' Every L entry shares tmpL(0), as in the other single-point faces.
                For i = 0 To 20
                    If ConPointWork(i).Face = "L" Then
                        RAPointWork(i).X = tmpL(idx).X
                        RAPointWork(i).Y = tmpL(idx).Y
                        zPointWork(i).X = tmpL_r(idx).X
                        zPointWork(i).Y = tmpL_r(idx).Y
                    End If
                Next

                'R
                If (intFaceCnt_R > 0) Then
                    i = 0
                    ' Both right points lie at X 0 on the slanted edges. The edge from (-W/2, W/2)
                    ' to (W/2, 0) crosses X 0 at W/4, so with lngValue5 600 the points are (0,
                    ' 150) and (0, -150).
                    tmpR(0).X = 0
                    tmpR(0).Y = lngValue5 / 4

                    tmpR(1).X = 0
                    tmpR(1).Y = -lngValue5 / 4

                    ' The copy follows intFaceCnt_R; two points are set above.
                    For i = 0 To intFaceCnt_R - 1
                        tmpR_r(i).X = tmpR(i).X
                        tmpR_r(i).Y = tmpR(i).Y
                    Next
                End If

                'R
                For i = 0 To intFaceCnt_R - 1
                    tAngle(i) = Sqrt((tmpR(i).X ^ 2) + (tmpR(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(tmpR(i).Y), CDblSafty(tmpR(i).X))
                    tmpR(i).X = lngValue1 + (tAngle(i) * Cos((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                    tmpR(i).Y = lngValue2 - (tAngle(i) * Sin((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                Next

                'R
                For i = 0 To intFaceCnt_R - 1
                    tmpR_r(i).X = m2tW(tmpR_r(i).X)
                    tmpR_r(i).Y = m2tH(tmpR_r(i).Y)
                    tAngle(i) = Sqrt((tmpR_r(i).X ^ 2) + (tmpR_r(i).Y ^ 2))
                    Angle2(i) = Atn2(CDblSafty(tmpR_r(i).Y), CDblSafty(tmpR_r(i).X))
                    tmpR_r(i).X = m2tX(lngValue1) + (tAngle(i) * Cos((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                    tmpR_r(i).Y = m2tY(lngValue2) - (tAngle(i) * Sin((Angle2(i) + (lngValue6 * 3.141592 / 180))))
                Next

                ' The first R entry gets the upper slanted-edge point, the second the lower one.
                idx = 0
                For i = 0 To 20
                    If ConPointWork(i).Face = "R" Then
                        RAPointWork(i).X = tmpR(idx).X
                        RAPointWork(i).Y = tmpR(idx).Y
                        zPointWork(i).X = tmpR_r(idx).X
                        zPointWork(i).Y = tmpR_r(idx).Y
                        idx = idx + 1
                    End If
                Next

            ' Unknown codes draw nothing and leave every point entry as it was, but the sizes are
            ' still restored below.
            Case Else

        End Select

        ' The sizes are restored before DrawKigouBox, so the attached symbols see the unscaled
        ' lngValue5 and lngValue7.
        lngValue5 = swlngValue5
        ' Restored after every Case, Case Else included, so the scaled sizes last only while the
        ' method runs through to this point.
        lngValue7 = swlngValue7


        ' DrawKigouBox runs for every code, even one that drew no outline.
        DrawKigouBox(hdc) '//付属記号描画処理

    End Sub




End Class
