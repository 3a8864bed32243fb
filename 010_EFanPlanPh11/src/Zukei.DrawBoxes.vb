' Draws rectangular symbols onto a GDI device context, turning model coordinates into screen units
' through basZumen's m2tX, m2tY, m2tW and m2tH. Each routine reads its geometry from shared
' fields: lngValue1 and lngValue2 give the position, and lngValue5 with lngValue6 or lngValue7
' give the size. Three of the routines scale sizes by sngValue9 and, when it is above 1, by
' Scale_S, then put the saved values back so later drawing sees the unscaled model values. Each
' pen and brush is selected into the context, used, swapped back out and then deleted within the
' same routine.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Imports System.Math
Imports System.Drawing
Imports System.Drawing.Drawing2D

Partial Friend Class Zukei
	
	''' <summary>
	''' Outlines a box in the colour held in lngValue3, then overlays a horizontal hatch of the
	''' matching managed colour.
	''' </summary>
	Private Sub DrawColorBox(ByRef hdc As Integer)
        Dim hatch As HatchBrush
        Dim HBrush As Integer
        Dim lpPointg As Drawing.Graphics
        Dim myColor As Color
        Dim sHenL As Integer
        Dim Pen As Integer
        Dim PrevPen As Integer
        Dim PrePoint As POINTAPI
        Dim lngX As Integer

        sHenL = lngValue5

        ' A zero sngValue9 is written back as 1, so the field stays 1 after the call. Only the
        ' width is scaled: with lngValue5=100, sngValue9=1.5 and Scale_S=2, it becomes 150 and
        ' then 300, while lngValue6 is used as it is.
        If sngValue9 = 0 Then sngValue9 = 1
        lngValue5 = CInt(CSng(lngValue5 * sngValue9))

        '//長さ
        If Scale_S > 1 Then lngValue5 = CInt(CSng(lngValue5 * Scale_S))

        Pen = basZumen.CreatePen(PS_SOLID, 1, lngValue3)
        PrevPen = basZumen.SelectObject(hdc, Pen)
        ' The outline starts at the screen point of (lngValue1, lngValue2) and runs right, down,
        ' left and back up, so the height grows downward on screen.
        Call basZumen.MoveToEx(hdc, basZumen.m2tX(lngValue1), basZumen.m2tY(lngValue2), PrePoint)

        Call basZumen.LineTo(hdc, basZumen.m2tX(lngValue1) + basZumen.m2tW(lngValue5), basZumen.m2tY(lngValue2))
        Call basZumen.LineTo(hdc, basZumen.m2tX(lngValue1) + basZumen.m2tW(lngValue5), basZumen.m2tY(lngValue2) + basZumen.m2tH(lngValue6))
        Call basZumen.LineTo(hdc, basZumen.m2tX(lngValue1), basZumen.m2tY(lngValue2) + basZumen.m2tH(lngValue6))
        Call basZumen.LineTo(hdc, basZumen.m2tX(lngValue1), basZumen.m2tY(lngValue2))

        ' Maps the OLE colour value to the managed Color the hatch needs; a value matching no case
        ' leaves myColor at its default structure value.
        Select Case lngValue3
            Case ColorTranslator.ToOle(Color.Cyan)
                myColor = color.Cyan
            Case ColorTranslator.ToOle(Color.Red)
                myColor = Color.Red
            Case ColorTranslator.ToOle(Color.Green)
                myColor = Color.Green
            Case &HFF00
                myColor = color.LightGreen
        End Select

        hatch = New HatchBrush(HatchStyle.Horizontal, myColor, Color.Transparent) '//ハッチング
        ' The hatch is painted through a Graphics made on frmMain.leadSub, not through hdc. Its
        ' Transparent background colour lets what is already drawn show between the lines. Both
        ' objects are disposed at once.
        lpPointg = frmMain.leadSub.CreateGraphics
        lpPointg.FillRectangle(hatch, basZumen.m2tX(lngValue1), basZumen.m2tY(lngValue2), basZumen.m2tW(lngValue5), basZumen.m2tH(lngValue6))
        lpPointg.Dispose()
        hatch.Dispose()

        Call basZumen.SelectObject(hdc, PrevPen)
        Call basZumen.DeleteObject(Pen)

        ' Restores the unscaled width so repeated draws do not compound the scaling.
        lngValue5 = sHenL

    End Sub
	
	''' <summary>
	''' Same outline and colour mapping as DrawColorBox, but with a vertical hatch and no sngValue9
	''' or Scale_S scaling, so both sizes are used as stored.
	''' </summary>
	Private Sub DrawColorBox2(ByRef hdc As Integer)
        Dim hatch As HatchBrush
        Dim lngPen As Integer
        Dim lngprevpen As Integer
        Dim hTransform As Integer
        Dim PrePoint As POINTAPI
        Dim lngX As Integer
        Dim lpPointg As Drawing.Graphics
        Dim myColor As Color

        lngPen = basZumen.CreatePen(PS_SOLID, 1, lngValue3)
        lngprevpen = basZumen.SelectObject(hdc, lngPen)

        Call basZumen.MoveToEx(hdc, basZumen.m2tX(lngValue1), basZumen.m2tY(lngValue2), PrePoint)

        Call basZumen.LineTo(hdc, basZumen.m2tX(lngValue1) + basZumen.m2tW(lngValue5), basZumen.m2tY(lngValue2))
        Call basZumen.LineTo(hdc, basZumen.m2tX(lngValue1) + basZumen.m2tW(lngValue5), basZumen.m2tY(lngValue2) + basZumen.m2tH(lngValue6))
        Call basZumen.LineTo(hdc, basZumen.m2tX(lngValue1), basZumen.m2tY(lngValue2) + basZumen.m2tH(lngValue6))
        Call basZumen.LineTo(hdc, basZumen.m2tX(lngValue1), basZumen.m2tY(lngValue2))

        Select Case lngValue3
            Case ColorTranslator.ToOle(Color.Cyan)
                myColor = color.Cyan
            Case ColorTranslator.ToOle(Color.Red)
                myColor = Color.Red
            Case ColorTranslator.ToOle(Color.Green)
                myColor = Color.Green
            Case &HFF00
                myColor = color.LightGreen
        End Select

        hatch = New HatchBrush(HatchStyle.Vertical, myColor, Color.Transparent) '//ハッチング
        lpPointg = frmMain.leadSub.CreateGraphics

        lpPointg.FillRectangle(hatch, basZumen.m2tX(lngValue1), basZumen.m2tY(lngValue2), basZumen.m2tW(lngValue5), basZumen.m2tH(lngValue6))
        lpPointg.Dispose()
        hatch.Dispose()

        Call basZumen.SelectObject(hdc, lngprevpen)
        Call basZumen.DeleteObject(lngPen)

    End Sub
	
	''' <summary>
	''' Scales both width and height, draws a magenta outline, then fills the same rectangle with a
	''' magenta GDI hatch brush through Polygon rather than a managed Graphics.
	''' </summary>
	Private Sub DrawBox3(ByRef hdc As Integer)
        Dim hBrush As Integer
        Dim hPrevBrush As Integer
        Dim hPen As Integer
        Dim hPrevPen As Integer
        Dim PrePoint As POINTAPI
        Dim APolygon(8) As POINTAPI
        Dim sHenX As Integer
        Dim sHenY As Integer

        '//現在値の保存
        sHenX = lngValue5
        sHenY = lngValue6

        ' Example: lngValue5=80, lngValue6=40, sngValue9=2 and Scale_S=1 give 160 by 80; both
        ' values are saved above and restored at the end.
        If sngValue9 = 0 Then sngValue9 = 1
        lngValue5 = CInt(CSng(lngValue5 * sngValue9))
        lngValue6 = CInt(CSng(lngValue6 * sngValue9))
        If Scale_S > 1 Then
            lngValue5 = CInt(CSng(lngValue5 * Scale_S))
            lngValue6 = CInt(CSng(lngValue6 * Scale_S))
        End If
        hPen = basZumen.CreatePen(PS_SOLID, 1, ColorTranslator.ToOle(Color.Magenta))
        hPrevPen = basZumen.SelectObject(hdc, hPen)
        Call basZumen.MoveToEx(hdc, basZumen.m2tX(lngValue1), basZumen.m2tY(lngValue2), PrePoint)

        Call basZumen.LineTo(hdc, basZumen.m2tX(lngValue1) + basZumen.m2tW(lngValue5), basZumen.m2tY(lngValue2))
        Call basZumen.LineTo(hdc, basZumen.m2tX(lngValue1) + basZumen.m2tW(lngValue5), basZumen.m2tY(lngValue2) + basZumen.m2tH(lngValue6))
        Call basZumen.LineTo(hdc, basZumen.m2tX(lngValue1), basZumen.m2tY(lngValue2) + basZumen.m2tH(lngValue6))
        Call basZumen.LineTo(hdc, basZumen.m2tX(lngValue1), basZumen.m2tY(lngValue2))

        ' The corners follow the same order as the outline, so Polygon closes the shape from the
        ' last point back to the first.
        APolygon(0).X = basZumen.m2tX(lngValue1)
        APolygon(0).Y = basZumen.m2tY(lngValue2)
        APolygon(1).X = basZumen.m2tX(lngValue1) + basZumen.m2tW(lngValue5)
        APolygon(1).Y = basZumen.m2tY(lngValue2)
        APolygon(2).X = basZumen.m2tX(lngValue1) + basZumen.m2tW(lngValue5)
        APolygon(2).Y = basZumen.m2tY(lngValue2) + basZumen.m2tH(lngValue6)
        APolygon(3).X = basZumen.m2tX(lngValue1)
        APolygon(3).Y = basZumen.m2tY(lngValue2) + basZumen.m2tH(lngValue6)

        ' The background mode is not set back afterwards, so the context stays in this mode after
        ' return.
        Call basZumen.SetBkMode(hdc, 1) '// 描画モードを透過にする

        ' Polygon fills with the selected hatch brush and also strokes the edge with the magenta
        ' pen still selected.
        hBrush = basZumen.CreateHatchBrush(4, ColorTranslator.ToOle(Color.Magenta))
        hPrevBrush = basZumen.SelectObject(hdc, hBrush)
        Call basZumen.Polygon(hdc, APolygon(0), 4)
        Call basZumen.SelectObject(hdc, hPrevBrush)
        Call basZumen.DeleteObject(hBrush)

        '//ペン戻し
        Call basZumen.SelectObject(hdc, hPrevPen)
        Call basZumen.DeleteObject(hPen)
        lngValue5 = sHenX
        lngValue6 = sHenY

    End Sub
	
	''' <summary>
	''' Fills a rectangle centred on (lngValue1, lngValue2), lngValue5 wide and lngValue7 high,
	''' turned by lngValue6 degrees. When lngValue3 and lngValue4 are both positive, it adds a
	''' second box to its right side. It then hands on to DrawKigouBox.
	''' </summary>
	Private Sub DrawFillBox(ByRef hdc As Integer)
        Dim M0 As Short
        Dim M1 As Short
        Dim N0 As Short
        Dim hBrush As Integer
        Dim hPrevBrush As Integer
        Dim hPen As Integer
        Dim hPrevPen As Integer
        Dim PrePoint As POINTAPI
        Dim APolygon() As POINTAPI
        Dim ptArea() As POINTAPI
        Dim L4() As Double
        Dim H4() As Double
        Dim CW(-1) As String
        Dim sHenX As Integer
        Dim sHenY As Integer
        Dim lngH1 As Integer
        Dim lngH2 As Integer
        Dim sHenR7 As Integer
        Dim M3 As Short

        ReDim ptArea(50)

        '//現在値の保存
        sHenX = lngValue5
        lngH1 = lngValue3
        lngH2 = lngValue4

        If sngValue9 = 0 Then sngValue9 = 1
        lngValue5 = CInt(CSng(lngValue5 * sngValue9))
        lngValue3 = CInt(CSng(lngValue3 * sngValue9))
        lngValue4 = CInt(CSng(lngValue4 * sngValue9))
        If Scale_S > 1 Then
            lngValue5 = CInt(CSng(lngValue5 * Scale_S))
            lngValue3 = CInt(CSng(lngValue3 * Scale_S))
            lngValue4 = CInt(CSng(lngValue4 * Scale_S))
        End If

        ' With no height but a nonzero lngValue6, that value is treated as the height and the
        ' angle becomes 0. lngValue6 stays 0 after the call, and the value restored to lngValue7
        ' is the moved one.
        If lngValue7 = 0 And lngValue6 <> 0 Then
            lngValue7 = lngValue6
            lngValue6 = 0
        End If
        sHenR7 = lngValue7
        lngValue7 = CInt(CSng(lngValue7 * sngValue9))
        If Scale_S > 1 Then lngValue7 = CInt(CSng(lngValue7 * Scale_S))

        ReDim APolygon(8)
        ReDim L4(8), H4(8)

        ' The corners are found relative to the centre in screen units, at half the width and half
        ' the height each way, before any rotation.
        APolygon(0).X = CInt(basZumen.m2tW(lngValue5) / 2)
        APolygon(0).Y = CInt(basZumen.m2tH(lngValue7) / 2)
        APolygon(1).X = CInt(basZumen.m2tW(lngValue5) / 2)
        APolygon(1).Y = CInt(-basZumen.m2tH(lngValue7) / 2)
        APolygon(2).X = CInt(-basZumen.m2tW(lngValue5) / 2)
        APolygon(2).Y = CInt(-basZumen.m2tH(lngValue7) / 2)
        APolygon(3).X = CInt(-basZumen.m2tW(lngValue5) / 2)
        APolygon(3).Y = CInt(basZumen.m2tH(lngValue7) / 2)
        ' Each corner goes to polar form and is turned by the angle in radians, with Y subtracted
        ' because screen Y grows downward. Example: corner (50, 0) at 90 degrees has L=50 and H=0,
        ' so it lands at (cx, cy-50), straight up on screen.
        For M0 = 0 To 3
            L4(M0) = Sqrt(Pow(CDbl(APolygon(M0).X), 2) + Pow(CDbl(APolygon(M0).Y), 2))
            H4(M0) = basZumen.Atn2(basCommon.CDblSafty(APolygon(M0).Y), basCommon.CDblSafty(APolygon(M0).X))
            APolygon(M0).X = basZumen.m2tX(lngValue1) + L4(M0) * Cos(H4(M0) + lngValue6 * 3.141592 / 180)
            APolygon(M0).Y = basZumen.m2tY(lngValue2) - L4(M0) * Sin(H4(M0) + lngValue6 * 3.141592 / 180)
        Next

        hPen = basZumen.CreatePen(PS_SOLID, 1, ColorTranslator.ToOle(Color.Black))
        hPrevPen = basZumen.SelectObject(hdc, hPen)

        Dim bKiki3096 As Short = 0
        Dim Soto As Short = 0
        ' Type 2 fills light purple when IsSonota returns 1 or strHinban is "Zyunkan", and
        ' LightGreen otherwise. Other types fill Cyan unless the plan check below sets bKiki3096.
        If lngKikiType = 2 Then
            Soto = basKikiFlg_N.IsSonota(GetKikiFlg_N(strHinban))
            If strHinban = "Zyunkan" Then Soto = 1
            If Soto = 1 Then
                hBrush = basZumen.CreateSolidBrush(VB.RGB(204, 153, 255))
            Else
                hBrush = basZumen.CreateSolidBrush(ColorTranslator.ToOle(Color.LightGreen))
            End If
        Else
            bKiki3096 = 0
            ' Only under plan 80 is strStrings split on commas. When the split returns more than 1
            ' and the second field is "V", the fill becomes LightGreen.
            If basFanPlanning.L_W.PlanNo = 80 Then
                M1 = SplitStringByDelimiter(strStrings, CW, ",")
                If M1 > 1 Then
                    If CW(1) = "V" Then bKiki3096 = 1
                End If
            End If
            If bKiki3096 = 0 Then hBrush = basZumen.CreateSolidBrush(ColorTranslator.ToOle(Color.Cyan)) Else hBrush = basZumen.CreateSolidBrush(ColorTranslator.ToOle(Color.LightGreen))
        End If
        hPrevBrush = basZumen.SelectObject(hdc, hBrush)
        Call basZumen.Polygon(hdc, APolygon(0), 4)
        Call basZumen.SelectObject(hdc, hPrevBrush)
        Call basZumen.DeleteObject(hBrush)
        Call basZumen.SelectObject(hdc, hPrevPen)
        Call basZumen.DeleteObject(hPen)

        ' The side box starts at the main box's right edge and extends lngValue3 outward,
        ' lngValue4 high, centred on the axis. Example: lngValue5=200, lngValue3=50 and
        ' lngValue4=40 give X from 100 to 150 and Y from -20 to 20 in model units.
        If lngValue3 > 0 And lngValue4 > 0 Then
            ptArea(0).X = CInt(lngValue5 / 2)
            ptArea(0).Y = CInt(lngValue4 / 2)

            ptArea(1).X = CInt(lngValue5 / 2 + lngValue3)
            ptArea(1).Y = CInt(lngValue4 / 2)

            ptArea(2).X = CInt(lngValue5 / 2 + lngValue3)
            ptArea(2).Y = CInt(-lngValue4 / 2)

            ptArea(3).X = CInt(lngValue5 / 2)
            ptArea(3).Y = CInt(-lngValue4 / 2)

            N0 = 3
            M3 = 3
            For M0 = 0 To M3
                ' These corners hold model units, so they are changed to screen units first. They
                ' are then rotated about the same centre by the same angle as the main box.
                ptArea(M0).X = basZumen.m2tW(ptArea(M0).X)
                ptArea(M0).Y = basZumen.m2tH(ptArea(M0).Y)

                L4(M0) = Sqrt(Pow(CDbl(ptArea(M0).X), 2) + Pow(CDbl(ptArea(M0).Y), 2))

                H4(M0) = basZumen.Atn2(basCommon.CDblSafty(ptArea(M0).Y), basCommon.CDblSafty(ptArea(M0).X))
                ptArea(M0).X = basZumen.m2tX(lngValue1) + L4(M0) * Cos(H4(M0) + lngValue6 * 3.141592 / 180)
                ptArea(M0).Y = basZumen.m2tY(lngValue2) - L4(M0) * Sin(H4(M0) + lngValue6 * 3.141592 / 180)
            Next M0

            hPen = basZumen.CreatePen(PS_SOLID, 1, ColorTranslator.ToOle(Color.Black))
            hPrevPen = basZumen.SelectObject(hdc, hPen)

            ' The side box fills LightGreen for type 2 and Cyan for every other type, without the
            ' checks used for the main box.
            If lngKikiType = 2 Then
                hBrush = basZumen.CreateSolidBrush(ColorTranslator.ToOle(Color.LightGreen))
            Else
                hBrush = basZumen.CreateSolidBrush(ColorTranslator.ToOle(Color.Cyan))
            End If
            hPrevBrush = basZumen.SelectObject(hdc, hBrush)
            Call basZumen.Polygon(hdc, ptArea(0), N0 + 1)
            Call basZumen.SelectObject(hdc, hPrevBrush)
            Call basZumen.DeleteObject(hBrush)
            Call basZumen.SelectObject(hdc, hPrevPen)
            Call basZumen.DeleteObject(hPen)
        End If

        '//現在値の復元
        lngValue5 = sHenX
        lngValue7 = sHenR7
        lngValue3 = lngH1
        lngValue4 = lngH2

        ' Runs after the restore, so DrawKigouBox receives the unscaled sizes, with lngValue6 and
        ' lngValue7 as left by the swap above.
        DrawKigouBox(hdc)

    End Sub

End Class
