' Draws a circulator symbol onto a GDI device context: a filled rectangle of lngValue5 by
' lngValue7, rotated by lngValue6 degrees about the point lngValue1, lngValue2, with three black
' arrows drawn from one long side. After the arrows, DrawKigouBox runs. lngValue5 and lngValue7
' are scaled in place for drawing and restored before that call, so it sees the unscaled sizes.
' Each pen and brush is selected, used, deselected and then deleted.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class Zukei
#Region "変数宣言"

#End Region
#Region "固定シンボル描画"
    Private Sub DrawSymbolCirculator(ByRef hdc As Integer)
        '   サークレータ

        Dim Wi_Samen As Integer
        Dim Wi_Samen2 As Integer
        Dim Point67(50) As POINTAPI
        Dim Long_2(11) As Double
        Dim Kaku(11) As Double
        Dim lngPen1 As Long
        Dim strMoji(-1) As String
        Dim Wi_Spen As Short
        Dim Sei_Tr8(10) As POINTAPI
        Dim Sei_Tr9(10) As POINTAPI
        Dim Sei_Tr10(10) As POINTAPI
        Dim Sei_Tr11(10) As POINTAPI
        Dim Sei_Tr12(10) As POINTAPI
        Dim Sei_Tr13(10) As POINTAPI
        Dim Sei_Tr14(10) As POINTAPI
        Dim Sei_Tr15(10) As POINTAPI
        Dim Sei_Tr16(10) As POINTAPI
        Dim Sei_Tr17(10) As POINTAPI
        Dim PointArrow(50) As POINTAPI
        Dim Wi_tani_sv As Integer
        Dim Wi_leng_sv As Integer
        Dim lngMode_sv As Integer
        Dim pict As Long
        Dim hColor As Long

        Dim Wi_Cr_ang As Short
        Dim Pen_w As Long
        Dim Leng_wSV As Long

        Wi_Spen = basCommon.SplitStringByDelimiter(strStrings, strMoji, ",")

        ' Both sizes are multiplied below, so they are saved here and written back at the end;
        ' without this each call would compound the scale.
        Wi_tani_sv = lngValue5
        Wi_leng_sv = lngValue7 '内寸法を退避

        ' A zero scale factor is treated as 1, so an unset value leaves the size unchanged.
        If sngValue9 = Nothing Then
            sngValue9 = 1
        End If

        '     図面ｘｙｚスケール設定時の処理
        lngValue5 = lngValue5 * sngValue9
        lngValue7 = lngValue7 * sngValue9
        If Scale_S > 1 Then
            lngValue5 = lngValue5 * (Scale_S)
            lngValue7 = lngValue7 * (Scale_S)
        End If

        ' The corners are laid out around the origin so the rotation turns the box about its own
        ' centre; width 400 and height 200 give corners at x ±200, y ±100.
        Point67(0).X = (-lngValue5) / 2
        Point67(0).Y = lngValue7 / 2
        Point67(1).X = lngValue5 / 2
        Point67(1).Y = lngValue7 / 2

        Point67(2).X = lngValue5 / 2
        Point67(2).Y = (-lngValue7) / 2
        Point67(3).X = (-lngValue5) / 2
        Point67(3).Y = (-lngValue7) / 2

        lngMode_sv = 3
        Wi_Samen2 = 3
        For Wi_Samen = 0 To Wi_Samen2
            Point67(Wi_Samen).X = m2tW(Point67(Wi_Samen).X)
            Point67(Wi_Samen).Y = m2tH(Point67(Wi_Samen).Y)

            ' Each point becomes a distance and an angle, lngValue6 degrees are added, and it is
            ' placed around the converted centre; Y is subtracted because screen Y grows downward.
            Long_2(Wi_Samen) = System.Math.Sqrt(((Point67(Wi_Samen).X) ^ 2) + ((Point67(Wi_Samen).Y) ^ 2))
            Kaku(Wi_Samen) = Atn2(CDblSafty(Point67(Wi_Samen).Y), CDblSafty(Point67(Wi_Samen).X))
            Point67(Wi_Samen).X = m2tX(lngValue1) + (Long_2(Wi_Samen) * System.Math.Cos(Kaku(Wi_Samen) + (lngValue6 * 3.141592 / 180)))
            Point67(Wi_Samen).Y = m2tY(lngValue2) - (Long_2(Wi_Samen) * System.Math.Sin(Kaku(Wi_Samen) + (lngValue6 * 3.141592 / 180)))


        Next Wi_Samen

        lngPen1 = CreatePen(PS_SOLID, 1, ColorTranslator.ToOle(Color.Black))
        pict = SelectObject(hdc, lngPen1)

        Dim BoxKind As Short = 0 '機器の種類を保持

        ' BoxKind 1 selects the purple fill. With no field string strHinban decides, and "Zyunkan"
        ' forces 1. Otherwise only an uppercase "V" in field 1 checks field 7, so a lowercase "v"
        ' reaches the LightGreen fill.
        If strStrings = "" Then

            BoxKind = IsSonota(GetKikiFlg_N(strHinban))

            If strHinban = "Zyunkan" Then
                BoxKind = 1
            End If
        Else
            If strMoji(1) = "V" Then
                BoxKind = IsSonota(GetKikiFlg_N(strMoji(7)))
            Else
                BoxKind = 0
            End If
        End If

        If Wi_Spen = 1 Then
            If BoxKind = 1 Then
                hColor = CreateSolidBrush(RGB(204, 153, 255))
            Else
                hColor = CreateSolidBrush(ColorTranslator.ToOle(Color.Lime))
            End If
        Else

            If strMoji(1) = "V" Or strMoji(1) = "v" Then
                If BoxKind = 1 Then
                    hColor = CreateSolidBrush(RGB(204, 153, 255))
                Else
                    hColor = CreateSolidBrush(ColorTranslator.ToOle(Color.LightGreen))
                End If
            Else


                hColor = CreateSolidBrush(ColorTranslator.ToOle(Color.Cyan))
            End If
        End If


        Dim hColor_sv As Long

        ' The previous brush is kept so it can be reselected before the new one is deleted, since
        ' a GDI object still selected into a DC should not be deleted.
        hColor_sv = SelectObject(hdc, hColor)
        'ﾎﾟﾘｺﾞﾝ描画
        Polygon(hdc, Point67(0), lngMode_sv + 1)

        SelectObject(hdc, hColor_sv)
        DeleteObject(hColor)

        SelectObject(hdc, pict)
        DeleteObject(lngPen1)

        Wi_Cr_ang = 0
        Dim wi_leng_h As Long
        Leng_wSV = lngValue7
        Pen_w = lngValue7 / (10)
        ' The arrows sit at quarter points of the width: ww is minus half the width, so width 400
        ' puts them at x -100, 0 and 100.
        wi_leng_h = ((lngValue5) / (4)) '内寸法を使用するように変更

        Dim ww As Long
        Dim wh As Long

        ww = (-lngValue5) / 2
        wh = (-lngValue7) / 2

        Dim PenSizeNanSuu As Integer 'ペンの太さ
        Dim PixelX As Integer

        '１インチ当たりのピクセル数を求める
        PixelX = GetDeviceCaps(hdc, LOGPIXELSX) / 96

        ' PixelX is the DPI ratio to 96, rounded to an integer; at 96 DPI the pen is CInt(2.25) =
        ' 2 pixels. Above 8 the width is divided back, so ratio 5 gives 11 and then 2.
        PenSizeNanSuu = CInt(2.25 * (1.0 * PixelX))

        Pen_w = PenSizeNanSuu
        If PenSizeNanSuu > 8 Then
            PenSizeNanSuu = PenSizeNanSuu / PixelX
            Pen_w = Pen_w / PixelX
        End If

        For Wi_Cr_ang = 1 To 3
            PointArrow(0).X = ww + wi_leng_h * (Wi_Cr_ang)
            ' Each shaft starts Pen_w below the lower edge and runs one box height further out.
            ' The head tip is the shaft end, and its base corners sit 0.7 height from the start
            ' and a quarter height to either side.
            PointArrow(0).Y = (wh - Pen_w)

            PointArrow(1).X = (PointArrow(0).X)
            PointArrow(1).Y = (wh) - Pen_w - (Leng_wSV)

            PointArrow(2).X = (PointArrow(1).X)
            PointArrow(2).Y = (PointArrow(1).Y)

            PointArrow(3).X = (PointArrow(1).X) + ((Leng_wSV * 0.25))
            PointArrow(3).Y = (PointArrow(0).Y) - ((Leng_wSV * 0.7))

            PointArrow(4).X = (PointArrow(1).X) - (Leng_wSV * 0.25)
            PointArrow(4).Y = (PointArrow(0).Y) - ((Leng_wSV * 0.7))

            For Wi_Samen = 0 To 4
                PointArrow(Wi_Samen).X = m2tW(PointArrow(Wi_Samen).X)
                PointArrow(Wi_Samen).Y = m2tH(PointArrow(Wi_Samen).Y)

                Long_2(Wi_Samen) = System.Math.Sqrt(((PointArrow(Wi_Samen).X) ^ 2) + ((PointArrow(Wi_Samen).Y) ^ 2))
                Kaku(Wi_Samen) = Atn2(CDblSafty(PointArrow(Wi_Samen).Y), CDblSafty(PointArrow(Wi_Samen).X))
                PointArrow(Wi_Samen).X = m2tX(lngValue1) + (Long_2(Wi_Samen) * System.Math.Cos(Kaku(Wi_Samen) + (lngValue6 * 3.141592 / 180)))
                PointArrow(Wi_Samen).Y = m2tY(lngValue2) - (Long_2(Wi_Samen) * System.Math.Sin(Kaku(Wi_Samen) + (lngValue6 * 3.141592 / 180)))

            Next

            ' The shaft uses the thick pen; the head uses a 1-pixel pen with the black brush,
            ' giving a filled triangle.
            lngPen1 = CreatePen(PS_SOLID, PenSizeNanSuu, ColorTranslator.ToOle(Color.Black))
            pict = SelectObject(hdc, lngPen1)

            hColor = CreateSolidBrush(ColorTranslator.ToOle(Color.Black))

            hColor_sv = SelectObject(hdc, hColor)

            ' The last argument only receives the previous pen position; element 5 belongs to no
            ' shape.
            MoveToEx(hdc, PointArrow(0).X, PointArrow(0).Y, PointArrow(5))

            LineTo(hdc, PointArrow(1).X, PointArrow(1).Y)
            SelectObject(hdc, pict)

            DeleteObject(lngPen1)


            '線の太さを１に戻しておく
            lngPen1 = CreatePen(PS_SOLID, 1, ColorTranslator.ToOle(Color.Black))

            pict = SelectObject(hdc, lngPen1)

            ' Passing element 2 makes Polygon read elements 2 to 4, the tip and both base corners.
            Polygon(hdc, PointArrow(2), 3)

            '塗色を元に戻しておく
            SelectObject(hdc, hColor_sv)
            DeleteObject(hColor)

            SelectObject(hdc, pict)
            DeleteObject(lngPen1)
        Next Wi_Cr_ang
        lngValue5 = Wi_tani_sv
        lngValue7 = Wi_leng_sv

        '機器描画時に寸法を記載する場所を作る
        DrawKigouBox(hdc)
    End Sub
#End Region
End Class
