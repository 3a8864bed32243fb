' Draws box shapes for the Zukei class onto a GDI device context, taking their geometry from
' shared fields: lngValue1 and lngValue2 give the anchor or centre, lngValue3 to lngValue7 give
' sizes, and sngValue9 and Scale_S give scale factors. Model positions go through m2tX and m2tY,
' and sizes go through m2tW and m2tH, to become device pixels. Each routine creates its own pen
' and brush, selects them into hdc, and then reselects the previous object before deleting its
' own. The scaling routines overwrite size fields in place and put them back at the end, so the
' fields must hold unscaled values on entry. DrawFillBox ends by handing the same hdc to
' DrawKigouBox.
Partial Friend Class Zukei

    Private Sub DrawColorBox2(ByRef hdc As Integer)
        Dim tPen As POINTAPI
        Dim lngPen As Integer, lngPenStock As Integer
        Dim lngBrush As Integer, lngBrushStock As Integer

        Dim hcolor As System.Drawing.Color

        ' The outline pen uses lngValue3 as its colour, and the Select Case below reuses that same
        ' value to choose the hatch colour.
        lngPen = CreatePen(0, 1, lngValue3)
        lngPenStock = SelectObject(hdc, lngPen)

        MoveToEx(hdc, m2tX(lngValue1), m2tY(lngValue2), tPen)
        LineTo(hdc, m2tX(lngValue1) + m2tW(lngValue5), m2tY(lngValue2))
        LineTo(hdc, m2tX(lngValue1) + m2tW(lngValue5), m2tY(lngValue2) + m2tH(lngValue6))
        LineTo(hdc, m2tX(lngValue1), m2tY(lngValue2) + m2tH(lngValue6))
        LineTo(hdc, m2tX(lngValue1), m2tY(lngValue2))

        Dim hatchBrush As System.Drawing.Drawing2D.HatchBrush
        Dim tGraphics As System.Drawing.Graphics
        Dim j As Short
        ' Only these four colour values are mapped; for any other lngValue3, hcolor keeps its
        ' default value when the hatch brush is built.
        Select Case lngValue3
            Case System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Cyan)
                hcolor = System.Drawing.Color.Cyan
            Case System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Red)
                hcolor = System.Drawing.Color.Red
            Case System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Green)
                hcolor = System.Drawing.Color.Green
            Case 65280
                hcolor = System.Drawing.Color.LightGreen
        End Select
        hatchBrush = New System.Drawing.Drawing2D.HatchBrush(System.Drawing.Drawing2D.HatchStyle.Vertical, hcolor, System.Drawing.Color.Transparent)
        j = frmMain.TabControl.SelectedIndex
        ' The hatch is painted through a System.Drawing Graphics for the leadMain control at the
        ' selected tab index, not through hdc, so it only shows if hdc belongs to that same
        ' surface.
        tGraphics = frmMain.leadMain(j).CreateGraphics()
        tGraphics.FillRectangle(hatchBrush, m2tX(lngValue1), m2tY(lngValue2), m2tW(lngValue5), m2tH(lngValue6))
        hatchBrush.Dispose()
        tGraphics.Dispose()

        SelectObject(hdc, lngPenStock)
        DeleteObject(lngPen)
    End Sub

    Private Sub DrawBox3(ByRef hdc As Integer)
        Dim tPen As POINTAPI
        Dim lngPen As Integer, lngPenStock As Integer
        Dim lngPenB2 As Integer

        Dim tPoint(8) As POINTAPI
        Dim Width_B As Integer, Height_B As Integer

        Width_B = lngValue5
        Height_B = lngValue6
        ' A zero factor is replaced by 1 in the field itself, which stops the sizes from
        ' collapsing to zero; the field keeps the 1 after this call.
        If sngValue9 = 0 Then sngValue9 = 1
        lngValue5 = lngValue5 * sngValue9
        lngValue6 = lngValue6 * sngValue9
        ' Scale_S only enlarges the box, because values of 1 or less are ignored.
        If Scale_S > 1 Then
            lngValue5 = lngValue5 * Scale_S
            lngValue6 = lngValue6 * Scale_S
        End If

        lngPenB2 = CreatePen(0, 1, RGB(255, 0, 255))
        lngPenStock = SelectObject(hdc, lngPenB2)

        MoveToEx(hdc, m2tX(lngValue1), m2tY(lngValue2), tPen)
        LineTo(hdc, m2tX(lngValue1) + m2tW(lngValue5), m2tY(lngValue2))
        LineTo(hdc, m2tX(lngValue1) + m2tW(lngValue5), m2tY(lngValue2) + m2tH(lngValue6))
        LineTo(hdc, m2tX(lngValue1), m2tY(lngValue2) + m2tH(lngValue6))
        LineTo(hdc, m2tX(lngValue1), m2tY(lngValue2))

        Dim i As Integer, JJ As Integer

        Dim dis As Short = 10
        Dim j As Integer, j_E As Integer
        ' j_E is picked as the start edge and j as the end edge, so that each loop below steps
        ' from the smaller coordinate to the larger one even when the width is negative.
        If lngValue5 < 0 Then
            j = m2tX(lngValue1)
            j_E = m2tX(lngValue1) + m2tW(lngValue5)
        Else
            j = m2tX(lngValue1) + m2tW(lngValue5)
            j_E = m2tX(lngValue1)
        End If

        Dim JJ_E As Integer

        If lngValue6 < 0 Then
            JJ = m2tY(lngValue2)
            JJ_E = m2tY(lngValue2) + m2tH(lngValue6)
        Else
            JJ = m2tY(lngValue2) + m2tH(lngValue6)
            JJ_E = m2tY(lngValue2)
        End If

        ' This draws vertical grid lines every 10 device pixels, starting one step inside the
        ' start edge. For example, a start of 100 and an end of 135 gives lines at 110, 120 and
        ' 130.
        For i = j_E + dis To j Step dis
            MoveToEx(hdc, i, m2tY(lngValue2), tPen)
            LineTo(hdc, i, m2tY(lngValue2) + m2tH(lngValue6))
        Next

        For i = JJ_E + dis To JJ Step dis
            MoveToEx(hdc, m2tX(lngValue1), i, tPen)
            LineTo(hdc, m2tX(lngValue1) + m2tW(lngValue5), i)
        Next

        SelectObject(hdc, lngPenStock)
        DeleteObject(lngPenB2)
        ' Restoring the unscaled sizes keeps repeated redraws from compounding the scale factors.
        lngValue5 = Width_B
        lngValue6 = Height_B
    End Sub

    Private Sub DrawFillBox(ByRef hdc As Integer)
        Dim JJ As Integer
        Dim tPen As POINTAPI
        Dim lngPen As Integer, lngPenStock As Integer
        Dim lngBrush As Integer, lngBrushStock As Integer
        Dim lngBrush2 As Integer
        Dim i As Integer, n As Integer = 0, gcnt As Integer = 0
        Dim tPoint(50) As POINTAPI
        Dim hcolor As System.Drawing.Color
        Dim Retsu() As String = New String() {}
        Dim r As Short
        Dim X_Width As Integer, X_Height As Integer, X_LENGTH As Integer
        X_Width = lngValue5
        X_Height = lngValue3
        X_LENGTH = lngValue4
        If sngValue9 = 0 Then sngValue9 = 1
        lngValue5 = lngValue5 * sngValue9
        lngValue3 = lngValue3 * sngValue9
        lngValue4 = lngValue4 * sngValue9
        If Scale_S > 1 Then
            lngValue5 = lngValue5 * Scale_S
            lngValue3 = lngValue3 * Scale_S
            lngValue4 = lngValue4 * Scale_S
        End If

        ' When lngValue7 is zero, lngValue6 is taken as the height and the rotation becomes 0.
        ' That swap is not undone, so afterwards lngValue7 holds the old lngValue6 and lngValue6
        ' stays 0.
        If lngValue7 = 0 And lngValue6 <> 0 Then
            lngValue7 = lngValue6
            lngValue6 = 0
        End If
        ' gcnt keeps the unscaled height so it can be written back at the end.
        gcnt = lngValue7
        lngValue7 = lngValue7 * sngValue9
        If Scale_S > 1 Then
            lngValue7 = lngValue7 * Scale_S
        End If
        Dim Korner(8) As POINTAPI
        Dim r2(8), Kakudo(8) As Double
        ' The four corners are half-size offsets around the centre in device pixels, listed in the
        ' order +X+Y, +X−Y, −X−Y, −X+Y so that they trace a closed outline.
        Korner(0).X = (m2tW(lngValue5) / 2)
        Korner(0).Y = (m2tH(lngValue7) / 2)
        Korner(1).X = (m2tW(lngValue5) / 2)
        Korner(1).Y = -(m2tH(lngValue7) / 2)
        Korner(2).X = -(m2tW(lngValue5) / 2)
        Korner(2).Y = -(m2tH(lngValue7) / 2)
        Korner(3).X = -(m2tW(lngValue5) / 2)
        Korner(3).Y = (m2tH(lngValue7) / 2)
        For r = 0 To 3
            r2(r) = Math.Sqrt(Korner(r).X ^ 2 + Korner(r).Y ^ 2)
            Kakudo(r) = Atn2(CDblSafty(Korner(r).Y), CDblSafty(Korner(r).X))
            ' Each corner is turned into a radius and angle and rotated by lngValue6 degrees. For
            ' example, an offset of (20,10) gives r≈22.36 at 26.57°; with lngValue6=90 the angle
            ' becomes 116.57°, giving X≈centre−10 and Y≈centre−20.
            Korner(r).X = m2tX(lngValue1) + r2(r) * Math.Cos(Kakudo(r) + lngValue6 * 3.141592 / 180)
            Korner(r).Y = m2tY(lngValue2) - r2(r) * Math.Sin(Kakudo(r) + lngValue6 * 3.141592 / 180)
        Next
        lngPen = CreatePen(0, 1, QBColor(0))
        lngPenStock = SelectObject(hdc, lngPen)
        r = 0
        Dim KK As Short = 0
        ' For lngKikiType 2 the fill is light purple when IsSonota returns 1 or the part number is
        ' "Zyunkan", and LightGreen otherwise. For other types the fill is LightGreen only when
        ' PlanNo 80 has a second comma field equal to "V", and Cyan otherwise.
        If lngKikiType = 2 Then
            KK = IsSonota(GetKikiFlg_N(strHinban))
            If strHinban = "Zyunkan" Then
                KK = 1
            End If
            If KK = 1 Then
                lngBrush = CreateSolidBrush(RGB(204, 153, 255))
            Else
                lngBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.LightGreen))
            End If
        Else
            r = 0
            If L_W.PlanNo = 80 Then
                JJ = SplitStringByDelimiter(strStrings, Retsu, ",") '器種が分割できるならば
                If JJ > 1 Then
                    If Retsu(1) = "V" Then
                        r = 1
                    End If
                End If
            End If
            If r = 0 Then
                lngBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Cyan))
            Else
                lngBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.LightGreen))
            End If
        End If
        lngBrushStock = SelectObject(hdc, lngBrush)
        Polygon(hdc, Korner(0), 4)
        SelectObject(hdc, lngBrushStock)
        DeleteObject(lngBrush)
        SelectObject(hdc, lngPenStock)
        DeleteObject(lngPen)
        ' This second rectangle sticks out from the +X edge, spanning x from w/2 to w/2+lngValue3
        ' and y ±lngValue4/2. For example, w=40, lngValue3=10 and lngValue4=6 span x 20..30 and y
        ' −3..3. It is rotated about the same centre so that it stays attached.
        If lngValue3 > 0 And lngValue4 > 0 Then
            tPoint(0).X = lngValue5 / 2
            tPoint(0).Y = lngValue4 / 2
            tPoint(1).X = lngValue5 / 2 + lngValue3
            tPoint(1).Y = lngValue4 / 2
            tPoint(2).X = lngValue5 / 2 + lngValue3
            tPoint(2).Y = -lngValue4 / 2
            tPoint(3).X = lngValue5 / 2
            tPoint(3).Y = -lngValue4 / 2
            Dim ss As Short
            For ss = 0 To 3
                tPoint(ss).X = m2tW(tPoint(ss).X)
                tPoint(ss).Y = m2tH(tPoint(ss).Y)
                r2(ss) = Math.Sqrt(tPoint(ss).X ^ 2 + tPoint(ss).Y ^ 2)
                Kakudo(ss) = Atn2(CDblSafty(tPoint(ss).Y), CDblSafty(tPoint(ss).X))
                '              中心点から4辺の点へ
                tPoint(ss).X = m2tX(lngValue1) + r2(ss) * Math.Cos(Kakudo(ss) + lngValue6 * 3.141592 / 180)
                tPoint(ss).Y = m2tY(lngValue2) - r2(ss) * Math.Sin(Kakudo(ss) + lngValue6 * 3.141592 / 180)
            Next ss
            lngPen = CreatePen(0, 1, QBColor(0))
            lngPenStock = SelectObject(hdc, lngPen)
            ' The colour rule here is simpler than the one for the main box: it uses LightGreen
            ' for type 2 and Cyan for everything else.
            If lngKikiType = 2 Then
                lngBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.LightGreen))
            Else
                lngBrush = CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Cyan))
            End If
            lngBrushStock = SelectObject(hdc, lngBrush)
            Polygon(hdc, tPoint(0), 4)

            SelectObject(hdc, lngBrushStock)
            DeleteObject(lngBrush)
            SelectObject(hdc, lngPenStock)
            DeleteObject(lngPen)
        End If

        lngValue5 = X_Width
        lngValue7 = gcnt
        lngValue3 = X_Height
        lngValue4 = X_LENGTH

        ' DrawKigouBox is called only after the sizes have been restored, so it sees the unscaled
        ' values.
        DrawKigouBox(hdc)
    End Sub
End Class
