' Draws one duct segment of the Zukei shape onto a GDI device context, using three points held in
' lngValue1 to lngValue6 and a type code in lngValue7. A width comes from the type, the display
' DPI and L_W.Ratio. A wider white stroke is laid down first, and a colored stroke is then drawn
' over it as a Bezier curve, a two-segment polyline or, for group 1000, a filled band. The colored
' pen is chosen from the color mode, a tblBuzaiD lookup of the part ID, or the pipe code in
' strStrings. Widths that ordinary entries record in basZumen.DuctLINE_Weight are reused by
' group-1000 entries of the same type, so the result depends on which entries were drawn before.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Friend Class Zukei

    ''' <summary>
    ''' hdc is a GDI device context handle and is only read here, despite ByRef. Points lngValue1/2
    ''' (start), lngValue5/6 (middle) and lngValue3/4 (end) are model coordinates, converted to
    ''' device units through m2tX and m2tY on every use.
    ''' </summary>
    Private Sub DrawBezier(ByRef hdc As Integer)

        ' Scratch point buffer, passed by its first element so that Polygon, PolyDraw and
        ' PolyBezier read up to four consecutive points from it.
        Dim P(3) As basZumen.POINTAPI
        ' j carries the band width for group-1000 entries from the width stage to the filled-band
        ' stage; it stays 0 unless that path sets it.
        Dim pen, Win_Old, i, j, dpicmn2 As Integer
        Dim penW, n As Integer
        Dim brushsikibetu As Integer
        Dim oldBrush As Integer
        Dim penW_hanten As Integer
        Dim penW_add As Integer
        ' Pipe code taken from strStrings field index 7; it picks the pen color when no earlier
        ' rule has already chosen one.
        Dim sntn As String
        Dim sntnH As String
        Dim intpencnt As Short
        Dim strA() As String


        j = 0

        ' Scale factor relative to 96 DPI. Under Option Strict Off, the Double quotient is rounded
        ' to the nearest Integer with ties to even: 96 DPI gives 1, 120 DPI gives 1.25 and so 1,
        ' and 144 DPI gives 1.5 and so 2.
        dpicmn2 = basZumen.GetDeviceCaps(hdc, basZumen.LOGPIXELSX) / 96

        ' Guide outline for types 13 to 21, 23 and 25: a one-pixel dotted lime triangle through
        ' start, end and middle and back to start. It uses its own pen, which is deselected and
        ' deleted at once.
        Select Case lngValue7
            Case 13, 14, 15, 16, 17, 18, 19, 20, 21, 23, 25 'ダクト　丸
                pen = basZumen.CreatePen(basZumen.PS_DOT, 1, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Lime))
                Win_Old = basZumen.SelectObject(hdc, pen)
                ' Here P(0) only receives the previous current position; it is overwritten before
                ' any call draws with it.
                basZumen.MoveToEx(hdc, basZumen.m2tX(lngValue1), basZumen.m2tY(lngValue2), P(0))
                basZumen.LineTo(hdc, basZumen.m2tX(lngValue3), basZumen.m2tY(lngValue4))
                basZumen.LineTo(hdc, basZumen.m2tX(lngValue5), basZumen.m2tY(lngValue6))
                basZumen.LineTo(hdc, basZumen.m2tX(lngValue1), basZumen.m2tY(lngValue2))
                Call basZumen.SelectObject(hdc, Win_Old)
                Call basZumen.DeleteObject(pen)
        End Select


        ' Type 0 draws nothing beyond this point.
        If lngValue7 = 0 Then
        Else
            ' Base half width, plus an extra half of it used to widen the white underlay. With
            ' gintDuctPenSize100 = 20 and Ratio = 1, penW_hanten = 10 and penW_add = 15 - 10 = 5.
            ' Each assignment rounds to Integer.
            penW_hanten = basZumen.gintDuctPenSize100 * 0.5 * L_W.Ratio
            '両端円の大きさ
            penW_add = penW_hanten * 1.5 - penW_hanten

            ' Underlay width for each type: gintDuctPenSize100 times a factor from 0.5 to 3.5,
            ' times L_W.Ratio. The paired codes (for example 4 and 13) share a factor.
            Select Case lngValue7
                Case 4, 13  'ダクト　四角
                    '    小さい円 
                    i = 2.25 * (1.5 * dpicmn2)
                    '    曲線
                    penW = basZumen.gintDuctPenSize100 * 0.5 * L_W.Ratio


                Case 22, 23    '凡例用ダクト　丸
                    '   小さい円
                    i = 2.25 * (1.5 * dpicmn2)
                    '   曲線
                    penW = basZumen.gintDuctPenSize100 * 0.75 * L_W.Ratio

                Case 5, 14   'ダクト　四角内法
                    '    小さい円
                    '　鉛筆アイコン  
                    If strStrings = "" Then
                        i = 2.25 * (1 * dpicmn2)
                    ElseIf lngGroopNo > 0 And lngGroopNo < 400 Then
                        i = 2.25 * (1 * dpicmn2)
                    Else
                        i = 2.25 * (3 * dpicmn2)
                    End If

                    '   曲線
                    penW = basZumen.gintDuctPenSize100 * 1 * L_W.Ratio

                Case 6, 15  'ダクト　四角内法のみ
                    '    小さい円
                    i = 2.25 * (3 * dpicmn2)
                    '    曲線
                    penW = basZumen.gintDuctPenSize100 * 1.25 * L_W.Ratio

                Case 7, 16    'ダクト　丸内法
                    '    小さい円
                    If strStrings = "" Then
                        i = 1.5 * (1.5 + (1.5 * dpicmn2))
                    ElseIf lngGroopNo > 0 And lngGroopNo < 400 Then
                        i = 1.5 * (1.5 + (1.5 * dpicmn2))
                    Else
                        i = 2.25 * (3 * dpicmn2)
                    End If

                    '    曲線
                    penW = basZumen.gintDuctPenSize100 * 1.5 * L_W.Ratio

                Case 24, 25    '凡例用ダクト丸
                    '    小さい円
                    i = 1.5 * (1.5 + (1.5 * dpicmn2))
                    '    曲線
                    penW = basZumen.gintDuctPenSize100 * 1.5 * L_W.Ratio

                Case 8, 17
                    '    小さい円
                    i = 2.25 * (4 * dpicmn2)
                    '    曲線
                    penW = basZumen.gintDuctPenSize100 * 2 * L_W.Ratio

                Case 9, 18
                    '    小さい円
                    i = 2.25 * (4 * dpicmn2)
                    '    曲線
                    penW = basZumen.gintDuctPenSize100 * 2.5 * L_W.Ratio

                Case 10, 19
                    '    小さい円
                    i = 2.25 * (4 * dpicmn2)
                    '    曲線
                    penW = basZumen.gintDuctPenSize100 * 3 * L_W.Ratio

                Case 11, 20
                    '    小さい円
                    i = 2.25 * (4 * dpicmn2)
                    '    曲線
                    penW = basZumen.gintDuctPenSize100 * 3.5 * L_W.Ratio

                Case 12, 21
                    '    小さい円
                    i = 2.25 * (4 * dpicmn2)
                    '    曲線
                    penW = basZumen.gintDuctPenSize100 * 3 * L_W.Ratio
            End Select
            ' Group 1000 gets no white underlay. For other entries the underlay is penW plus
            ' penW_add, which makes it wider than the plain per-type width that is computed again
            ' further down.
            If lngGroopNo = 1000 Then
                penW_add = 0
            Else
                penW = penW + penW_add
                ' VB evaluates And before Or, so this reads as empty strStrings or group number 1
                ' to 399. In that group range the width is fixed at 2.25 × 4 × dpicmn2 (9 at 96
                ' DPI) times Ratio, whatever the type; empty strStrings scales by gsngZumenRatio
                ' instead. Both cases then divide by Ratio.
                If strStrings = "" Or lngGroopNo > 0 And lngGroopNo < 400 Then
                    If (lngGroopNo > 0 And lngGroopNo < 400) Then
                        penW = 2.25 * (1 * dpicmn2)
                        penW = 1.5 * (1.5 + (1.5 * dpicmn2))
                        penW = 2.25 * (4 * dpicmn2)
                        penW = penW * L_W.Ratio
                    Else
                        penW = penW * gsngZumenRatio
                    End If
                    penW = penW / L_W.Ratio
                End If

                ' Solid white underlay pen of width penW. The previously selected object is kept
                ' in Win_Old so it can be restored before the pen is deleted.
                pen = basZumen.CreatePen(basZumen.PS_SOLID, penW, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White))
                Win_Old = basZumen.SelectObject(hdc, pen)
                ' Type 24 is drawn as a four-vertex polygon whose first three vertices share the
                ' start point, so only a straight stroke from start to end shows.
                If lngValue7 = 24 Then  '搬入経路だけは半円表示に対応
                    P(0).X = basZumen.m2tX(lngValue1)
                    P(0).Y = basZumen.m2tY(lngValue2)
                    P(1).X = basZumen.m2tX(lngValue1)
                    P(1).Y = basZumen.m2tY(lngValue2)
                    P(2).X = basZumen.m2tX(lngValue1)
                    P(2).Y = basZumen.m2tY(lngValue2)

                    P(3).X = basZumen.m2tX(lngValue3)
                    P(3).Y = basZumen.m2tY(lngValue4)
                    Call basZumen.Polygon(hdc, P(0), 4)
                Else
                    ' Other types: move to the start, draw a line to the middle point, then a line
                    ' to the end point. The type bytes tell PolyDraw how to treat each of the
                    ' three points.
                    Dim byPntTyp() As Byte
                    ReDim byPntTyp(3)

                    P(0).X = basZumen.m2tX(lngValue1)
                    P(0).Y = basZumen.m2tY(lngValue2)
                    P(1).X = basZumen.m2tX(lngValue5)
                    P(1).Y = basZumen.m2tY(lngValue6)
                    P(2).X = basZumen.m2tX(lngValue3)
                    P(2).Y = basZumen.m2tY(lngValue4)

                    byPntTyp(0) = 6 'PT_MOVETO
                    byPntTyp(1) = 2 'PT_LINETO
                    byPntTyp(2) = 2 'PT_LINETO
                    Call basZumen.PolyDraw(hdc, P(0), byPntTyp(0), 3)
                End If
                ' The white pen is deselected and freed before any colored pen is created.
                Call basZumen.SelectObject(hdc, Win_Old)
                Call basZumen.DeleteObject(pen)
            End If

            ' Recomputes the stroke width without penW_add, using the same per-type factors as the
            ' underlay. This penW feeds the weight cache and the colored pen width.
            Select Case lngValue7
                Case 4, 13 'ダクト　四角
                    '    小さい円 
                    i = 1.5 * (1.5 * dpicmn2)
                    '    曲線
                    penW = basZumen.gintDuctPenSize100 * 0.5 * L_W.Ratio

                Case 22, 23 'オリジナルダクト
                    '   小さい円
                    i = 1.5 * (1.5 * dpicmn2)
                    '   曲線
                    penW = basZumen.gintDuctPenSize100 * 0.75 * L_W.Ratio

                Case 5, 14    'ダクト　四角内法
                    '小さい円
                    '　鉛筆アイコン  
                    If strStrings = "" Then
                        i = 1.5 * (1 * dpicmn2)
                    ElseIf (lngGroopNo > 0 And lngGroopNo < 400) Then
                        i = 1.5 * (1 * dpicmn2)
                    Else
                        i = 1.5 * (3 * dpicmn2)
                    End If

                    '   曲線
                    penW = basZumen.gintDuctPenSize100 * 1 * L_W.Ratio


                Case 6, 15  'ダクト　四角内法のみ
                    '    小さい円
                    i = 1.5 * (3 * dpicmn2)
                    '    曲線
                    penW = basZumen.gintDuctPenSize100 * 1.25 * L_W.Ratio

                Case 7, 16
                    '    小さい円
                    If strStrings = "" Then
                        i = (1.5 + (1.5 * dpicmn2))
                    ElseIf (lngGroopNo > 0 And lngGroopNo < 400) Then
                        i = (1.5 + (1.5 * dpicmn2))
                    Else
                        i = (1.5 + (3 * dpicmn2))
                    End If

                    '    曲線
                    penW = basZumen.gintDuctPenSize100 * 1.5 * L_W.Ratio

                Case 24, 25    'オリジナルダクト
                    '   小さい円
                    i = (1.5 + (1.5 * dpicmn2))
                    '   曲線
                    penW = basZumen.gintDuctPenSize100 * 1.5 * L_W.Ratio

                Case 8, 17
                    '    小さい円
                    i = 1.5 + (4 * dpicmn2)
                    '    曲線
                    penW = basZumen.gintDuctPenSize100 * 2 * L_W.Ratio

                Case 9, 18
                    '    小さい円
                    i = 1.5 + (4 * dpicmn2)
                    '    曲線
                    penW = basZumen.gintDuctPenSize100 * 2.5 * L_W.Ratio

                Case 10, 19
                    '    小さい円
                    i = 1.5 + (4 * dpicmn2)
                    '    曲線
                    penW = basZumen.gintDuctPenSize100 * 3 * L_W.Ratio

                Case 11, 20 '天井吹き出し口

                    '    小さい円
                    i = 1.5 + (4 * dpicmn2)
                    '    曲線
                    penW = basZumen.gintDuctPenSize100 * 3.5 * L_W.Ratio
                Case 12, 21  '天井吹き出し口
                    '    小さい円
                    i = 1.5 + (4 * dpicmn2)
                    '    曲線
                    penW = basZumen.gintDuctPenSize100 * 3 * L_W.Ratio

            End Select

            ' Records the width in the shared DuctLINE_Weight slots 0 to 9 only when PlanNo
            ' exceeds 50, DuctLINE_SW is 1, strStrings is non-empty and the group number is 0 or
            ' below. Types 24 and 25 have no slot. Group-1000 entries drawn later read these
            ' slots.
            If L_W.PlanNo > 50 Then
                If basZumen.DuctLINE_SW = 1 Then
                    If strStrings = "" Or lngGroopNo > 0 Then
                    Else
                        Select Case lngValue7
                            Case 4, 13 'ダクト　四角
                                basZumen.DuctLINE_Weight(0) = penW
                            Case 22, 23 'オリジナルダクト
                                basZumen.DuctLINE_Weight(1) = penW
                            Case 5, 14    'ダクト　四角内法
                                basZumen.DuctLINE_Weight(2) = penW
                            Case 6, 15  'ダクト　四角内法のみ
                                basZumen.DuctLINE_Weight(3) = penW
                            Case 7, 16
                                basZumen.DuctLINE_Weight(4) = penW
                            Case 8, 17
                                basZumen.DuctLINE_Weight(5) = penW
                            Case 9, 18
                                basZumen.DuctLINE_Weight(6) = penW
                            Case 10, 19
                                basZumen.DuctLINE_Weight(7) = penW
                            Case 11, 20
                                basZumen.DuctLINE_Weight(8) = penW
                            Case 12, 21 '天井吹き出し口
                                basZumen.DuctLINE_Weight(9) = penW
                        End Select

                    End If
                End If
            End If

            ' Group 1000 scales penW by gsngDuctRatio, copies it into i and divides by Ratio.
            ' Group 1 to 399 ignores the type and uses 1.5 + 4 × dpicmn2 (5.5, rounded to 6 at 96
            ' DPI), multiplied and then divided by Ratio. Every other group takes i directly from
            ' penW.
            If lngGroopNo = 1000 Then

                penW = penW * basZumen.gsngDuctRatio
            End If
            If (lngGroopNo > 0 And lngGroopNo < 400) Then
                i = (1.5 + (1.5 * dpicmn2))
                i = 1.5 + (1.5 * dpicmn2)
                i = 1.5 + (4 * dpicmn2)
                i = i * L_W.Ratio
            Else
                i = penW
            End If
            If (lngGroopNo > 0 And lngGroopNo < 400) Then
                i = i / L_W.Ratio
            End If

            If lngGroopNo = 1000 Then
                i = i / L_W.Ratio
            End If
            '固定帳票はダクト変更出来るようにする

            If L_W.PlanNo > 50 Then

                ' For group 1000 with non-empty strStrings on plans above 50, a positive recorded
                ' weight for the type replaces the computed width; a slot still at 0 keeps the
                ' computed i. That value times gsngDuctRatioNew goes into j as the band width, and
                ' the pen drops to width 1. Example: recorded weight 12 with gsngDuctRatioNew =
                ' 1.5 gives j = 18 and a one-pixel pen.
                If lngGroopNo = 1000 Then
                    If strStrings = "" Then
                        'HT変更
                    Else

                        Select lngValue7
                            Case 4, 13 'ダクト　四角
                                If basZumen.DuctLINE_Weight(0) > 0 Then
                                    i = basZumen.DuctLINE_Weight(0)
                                End If

                            Case 22, 23 'オリジナルダクト
                                If basZumen.DuctLINE_Weight(1) > 0 Then
                                    i = basZumen.DuctLINE_Weight(1)
                                End If

                            Case 5, 14    'ダクト　四角内法
                                If basZumen.DuctLINE_Weight(2) > 0 Then
                                    i = basZumen.DuctLINE_Weight(2)
                                End If

                            Case 6, 15  'ダクト　四角内法のみ
                                If basZumen.DuctLINE_Weight(3) > 0 Then
                                    i = basZumen.DuctLINE_Weight(3)
                                End If

                            Case 7, 16
                                If basZumen.DuctLINE_Weight(4) > 0 Then
                                    i = basZumen.DuctLINE_Weight(4)
                                End If

                            Case 8, 17
                                If basZumen.DuctLINE_Weight(5) > 0 Then
                                    i = basZumen.DuctLINE_Weight(5)
                                End If
                            Case 9, 18
                                If basZumen.DuctLINE_Weight(6) > 0 Then
                                    i = basZumen.DuctLINE_Weight(6)
                                End If

                            Case 10, 19
                                If basZumen.DuctLINE_Weight(7) > 0 Then
                                    i = basZumen.DuctLINE_Weight(7)
                                End If
                            Case 11, 20
                                If basZumen.DuctLINE_Weight(8) > 0 Then
                                    i = basZumen.DuctLINE_Weight(8)
                                End If

                            Case 12, 21 '天井吹き出し口
                                If basZumen.DuctLINE_Weight(9) > 0 Then
                                    i = basZumen.DuctLINE_Weight(9)
                                End If

                        End Select
                        i = i * basZumen.gsngDuctRatioNew
                        j = i
                        i = 1

                    End If

                End If
            End If

            '色の識別
            Dim tp As String
            ' strA and sntn start empty, so a blank strStrings falls through to the empty
            ' pipe-code case, which is black. Otherwise strStrings must hold at least eight
            ' comma-separated fields. Index 7 is the pipe code, and index 6 is a part ID that must
            ' convert to Short.
            strA = New String() {}
            sntn = ""
            Dim N1 As Short = 0
            Dim pentoB As Short
            If Trim(strStrings) = "" Then
            Else
                intpencnt = SplitStringByDelimiter(strStrings, strA, ",")

                '配管情報
                sntn = strA(7)
                N1 = CShort(strA(6))
            End If

            ' KAITENG = 1 marks that a pen has already been created by the mode rules, so the
            ' pipe-code table below is skipped.
            Dim KAITENG As Short = 0
            tp = ""
            ' Color mode 2 applies only on plans above 50, to entries with non-empty strStrings
            ' outside group 1 to 399. Group 1000 is drawn black; other entries with a positive
            ' part ID look up tblBuzaiD.
            If basZumen.gintDuctColorMode = 2 Then
                If L_W.PlanNo > 50 Then
                    If strStrings = "" Or (lngGroopNo > 0 And lngGroopNo < 400) Then
                        'HT変更
                    Else
                        If lngGroopNo = 1000 Then
                            KAITENG = 1
                            pen = basZumen.CreatePen(basZumen.PS_SOLID, i, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
                        Else
                            If N1 > 0 Then
                                ' Only the first matching row is read. A HontID of 1000 or more
                                ' gives dark blue; otherwise Syu OA or SA gives blue, and EA, RA,
                                ' WC or BR gives pink. Any other Syu, or no row at all (tp empty,
                                ' pentoB 0), leaves KAITENG at 0 so the pipe code decides.
                                gcmd.CommandText = "select * from tblBuzaiD WHERE BuzaiID=" & N1 & " ORDER BY BuzaiID"

                                gdbRD = gcmd.ExecuteReader
                                While gdbRD.Read()
                                    tp = Trim((gdbRD.Item("Syu").ToString))
                                    sntnH = gdbRD.Item("HontID").ToString
                                    pentoB = CIntSafty(sntnH)
                                    Exit While
                                End While
                                gdbRD.Close()

                                If pentoB >= 1000 Then
                                    KAITENG = 1
                                    pen = basZumen.CreatePen(basZumen.PS_SOLID, i, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.DarkBlue))
                                Else

                                    Select Case tp
                                        Case "OA", "SA"
                                            KAITENG = 1
                                            pen = basZumen.CreatePen(basZumen.PS_SOLID, i, RGB(0, 0, 255)) '凡例の色に合わせる

                                        Case "EA", "RA", "WC", "BR"
                                            KAITENG = 1
                                            pen = basZumen.CreatePen(basZumen.PS_SOLID, i, RGB(255, 102, 153)) '凡例の色に合わせる

                                        Case Else
                                    End Select
                                End If

                            End If
                        End If

                    End If
                End If
            Else
                ' Color mode 3 on plans above 50 colors by type alone, whatever the group or
                ' strStrings. Types 24 and 25 have no case here. Any other mode forces black only
                ' for group 1000; everything else falls to the pipe-code table.
                If basZumen.gintDuctColorMode = 3 Then
                    If L_W.PlanNo > 50 Then

                        KAITENG = 1

                        Select Case lngValue7
                            Case 4, 13 'ダクト　四角
                                pen = basZumen.CreatePen(basZumen.PS_SOLID, i, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
                            Case 22, 23 'オリジナルダクト
                                pen = basZumen.CreatePen(basZumen.PS_SOLID, i, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.DarkGoldenrod))
                            Case 5, 14    'ダクト　四角内法
                                pen = basZumen.CreatePen(basZumen.PS_SOLID, i, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Blue))
                            Case 6, 15  'ダクト　四角内法のみ
                                pen = basZumen.CreatePen(basZumen.PS_SOLID, i, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Magenta))
                            Case 7, 16
                                pen = basZumen.CreatePen(basZumen.PS_SOLID, i, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.OliveDrab))
                            Case 8, 17
                                pen = basZumen.CreatePen(basZumen.PS_SOLID, i, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Cyan))
                            Case 9, 18
                                pen = basZumen.CreatePen(basZumen.PS_SOLID, i, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Green))
                            Case 10, 19
                                pen = basZumen.CreatePen(basZumen.PS_SOLID, i, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Orange))
                            Case 11, 20
                                pen = basZumen.CreatePen(basZumen.PS_SOLID, i, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Plum))
                            Case 12, 21 '天井吹き出し口
                                pen = basZumen.CreatePen(basZumen.PS_SOLID, i, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Orange))
                        End Select
                    End If
                Else
                    If lngGroopNo = 1000 Then
                        KAITENG = 1
                        pen = basZumen.CreatePen(basZumen.PS_SOLID, i, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
                    End If
                End If
            End If

            If KAITENG = 1 Then
            ElseIf KAITENG = 2 Then     'ＨＴの最優先
                GoTo JIKO

            Else

                ' The pipe code picks the color by its letter: D is blue, F light green, S dark
                ' green, N purple, Z dark blue, X and A0/A1 cyan, W red, C0 pink, C1 blue and C2
                ' dark blue. Empty or "999" is black, and any unlisted code such as D31 or N51 is
                ' light red. The first matching Case wins, and codes listed twice carry the same
                ' color in both places.
                Select Case sntn
                    Case "D0", "D1", "D2", "D3", "D4"
                        pen = basZumen.CreatePen(basZumen.PS_SOLID, i, RGB(0, 0, 255))
                    Case "D5", "D6", "D7", "D8", "D9", "D10", "D11", "D12", "D13", "D14", "D15"
                        pen = basZumen.CreatePen(basZumen.PS_SOLID, i, RGB(0, 0, 255))
                    Case "D16", "D17", "D18", "D19", "D20", "D21", "D22", "D23", "D24", "D25", "D26", "D27", "D28", "D29", "D30"
                        pen = basZumen.CreatePen(basZumen.PS_SOLID, i, RGB(0, 0, 255))
                    Case "F0", "F1", "F2", "F3"
                        pen = basZumen.CreatePen(basZumen.PS_SOLID, i, RGB(75, 255, 75))
                    Case "F4", "F5", "F6", "F7", "F8", "F9", "F10", "F11", "F12", "F13", "F14", "F15"
                        pen = basZumen.CreatePen(basZumen.PS_SOLID, i, RGB(75, 255, 75))
                    Case "F16", "F17", "F18", "F19", "F20", "F21", "F22", "F23", "F24", "F25", "F26", "F27", "F28", "F29", "F30"
                        pen = basZumen.CreatePen(basZumen.PS_SOLID, i, RGB(75, 255, 75))
                    Case "S0", "S1", "S2"
                        pen = basZumen.CreatePen(basZumen.PS_SOLID, i, RGB(0, 154, 0))
                    Case "S2", "S3", "S4", "S5", "S6", "S7", "S8", "S9", "S10", "S11", "S12", "S13", "S14", "S15"
                        pen = basZumen.CreatePen(basZumen.PS_SOLID, i, RGB(0, 154, 0))
                    Case "S16", "S17", "S18", "S19", "S20", "S21", "S22", "S23", "S24", "S25", "S26", "S27", "S28", "S29", "S30"
                        pen = basZumen.CreatePen(basZumen.PS_SOLID, i, RGB(0, 154, 0))
                    Case "N0", "N1", "N2", "N3", "N4"
                        pen = basZumen.CreatePen(basZumen.PS_SOLID, i, RGB(200, 102, 202))
                    Case "N5", "N6", "N7", "N8", "N9", "N10", "N11", "N12", "N13", "N14", "N15"
                        pen = basZumen.CreatePen(basZumen.PS_SOLID, i, RGB(200, 102, 202))
                    Case "N16", "N17", "N18", "N19", "N20", "N21", "N22", "N23", "N24", "N25", "N26", "N27", "N28", "N29", "N30"
                        pen = basZumen.CreatePen(basZumen.PS_SOLID, i, RGB(200, 102, 202))
                    Case "N31", "N32", "N33", "N34", "N35", "N36", "N37", "N38", "N39", "N40", "N41", "N42", "N43", "N44", "N45", "N46", "N47", "N48", "N49", "N50"
                        pen = basZumen.CreatePen(basZumen.PS_SOLID, i, RGB(200, 102, 202))

                    Case "Z0", "Z1", "Z2", "Z9"
                        pen = basZumen.CreatePen(basZumen.PS_SOLID, i, RGB(0, 39, 180))
                    Case "Z1", "Z2", "Z3", "Z4", "Z5", "Z6", "Z7", "Z8", "Z9", "Z10", "Z11", "Z12", "Z13", "Z14", "Z15"
                        pen = basZumen.CreatePen(basZumen.PS_SOLID, i, RGB(0, 39, 180))
                    Case "Z16", "Z17", "Z18", "Z19", "Z20", "Z21", "Z22", "Z23", "Z24", "Z25", "Z26", "Z27", "Z28", "Z29", "Z30"
                        pen = basZumen.CreatePen(basZumen.PS_SOLID, i, RGB(0, 39, 180))

                    Case "X0", "X1"
                        pen = basZumen.CreatePen(basZumen.PS_SOLID, i, RGB(33, 255, 255))
                    Case "X2", "X3", "X4", "X5", "X6", "X7", "X8", "X9", "X10", "X11", "X12", "X13", "X14", "X15"
                        pen = basZumen.CreatePen(basZumen.PS_SOLID, i, RGB(33, 255, 255))
                    Case "X16", "X17", "X18", "X19", "X20", "X21", "X22", "X23", "X24", "X25", "X26", "X27", "X28", "X29", "X30"
                        pen = basZumen.CreatePen(basZumen.PS_SOLID, i, RGB(33, 255, 255))

                    Case "W0", "W1", "W2", "W3", "W4", "W5", "W6", "W7", "W8", "W9", "W10", "W11", "W12", "W13", "W14", "W15"
                        pen = basZumen.CreatePen(basZumen.PS_SOLID, i, RGB(255, 63, 63))
                    Case "W16", "W17", "W18", "W19", "W20", "W21", "W22", "W23", "W24", "W25", "W26", "W27", "W28", "W29", "W30"
                        pen = basZumen.CreatePen(basZumen.PS_SOLID, i, RGB(255, 63, 63))


                    Case "A0", "A1"
                        pen = basZumen.CreatePen(basZumen.PS_SOLID, i, RGB(33, 255, 255))
                    Case ""
                        pen = basZumen.CreatePen(basZumen.PS_SOLID, i, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
                    Case "999"
                        pen = basZumen.CreatePen(basZumen.PS_SOLID, i, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
                    Case "C0"
                        pen = basZumen.CreatePen(basZumen.PS_SOLID, i, RGB(255, 102, 153))
                    Case "C1"
                        pen = basZumen.CreatePen(basZumen.PS_SOLID, i, RGB(0, 0, 255))
                    Case "C2"
                        pen = basZumen.CreatePen(basZumen.PS_SOLID, i, RGB(0, 39, 180))
                    Case Else
                        pen = basZumen.CreatePen(basZumen.PS_SOLID, i, RGB(255, 147, 147))
                End Select
            End If
' From here the pen is final, except for entries with empty strStrings or group 1 to 399, which
' get their width recomputed and their pen replaced below.
JIKO:

            '色の識別・・・ここまで

            If strStrings = "" Or (lngGroopNo > 0 And lngGroopNo < 400) Then
                ' Types 5/14, 7/16 and 24/25 reset to their own base widths; other types keep penW
                ' from the second width stage. Group 1 to 399 then uses the fixed 1.5 + 4 ×
                ' dpicmn2 times Ratio, other entries use penW × gsngZumenRatio, and both are
                ' divided by Ratio.
                Select Case lngValue7
                    Case 5, 14
                        ' 枠大きさ
                        i = 1.5 * (1 * dpicmn2)
                        penW = basZumen.gintDuctPenSize100 * 1 * L_W.Ratio
                    Case 7, 16
                        ' 枠大きさ
                        i = 1.5 + (1.5 * dpicmn2)
                        penW = basZumen.gintDuctPenSize100 * 1.5 * L_W.Ratio

                    Case 24, 25
                        ' 枠大きさ
                        i = 1.5 + (1.5 * dpicmn2)
                        penW = basZumen.gintDuctPenSize100 * 1.5 * L_W.Ratio

                End Select
                If (lngGroopNo > 0 And lngGroopNo < 400) Then
                    i = 1.5 * (1 * dpicmn2)
                    i = 1.5 + (1.5 * dpicmn2)
                    i = 1.5 + (4 * dpicmn2)
                    i = i * L_W.Ratio
                Else
                    i = penW * basZumen.gsngZumenRatio

                End If
                i = i / L_W.Ratio

                ' Types 24 and 25 take their color from strColorCodeName, with empty meaning
                ' purple; a name that is not listed keeps the pen chosen above. Each replacement
                ' deletes the earlier, still unselected pen before its handle is overwritten.
                If lngValue7 = 24 Or lngValue7 = 25 Then    '色違い

                    Select Case strColorCodeName
                        Case "Purple", ""
                            Call basZumen.DeleteObject(pen)
                            pen = basZumen.CreatePen(basZumen.PS_SOLID, i, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Purple))
                        Case "Plum"
                            Call basZumen.DeleteObject(pen)
                            pen = basZumen.CreatePen(basZumen.PS_SOLID, i, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Plum))
                        Case "DarkOrange"
                            Call basZumen.DeleteObject(pen)
                            pen = basZumen.CreatePen(basZumen.PS_SOLID, i, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.DarkOrange))
                        Case "Pink"
                            Call basZumen.DeleteObject(pen)
                            pen = basZumen.CreatePen(basZumen.PS_SOLID, i, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Pink))
                        Case "Gold"
                            Call basZumen.DeleteObject(pen)
                            pen = basZumen.CreatePen(basZumen.PS_SOLID, i, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Gold))
                        Case "YellowGreen"
                            Call basZumen.DeleteObject(pen)
                            pen = basZumen.CreatePen(basZumen.PS_SOLID, i, System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.YellowGreen))
                    End Select
                Else
                    ' Other types become dark blue (0, 39, 180), except group 1 to 399 entries on
                    ' plans numbered 50 and above, which keep the pen chosen earlier.
                    If (lngGroopNo > 0 And lngGroopNo < 400) Then
                        If L_W.PlanNo < 50 Then
                            Call basZumen.DeleteObject(pen)
                            pen = basZumen.CreatePen(basZumen.PS_SOLID, i, RGB(0, 39, 180))
                        End If
                    Else
                        Call basZumen.DeleteObject(pen)
                        pen = basZumen.CreatePen(basZumen.PS_SOLID, i, RGB(0, 39, 180))
                    End If
                End If
            End If
            ' n holds the pen that was selected before, so it can be put back before the colored
            ' pen is deleted at the end.
            n = basZumen.SelectObject(hdc, pen)
            ' Setting 1 draws a cubic Bezier from start to end with both control points on the
            ' middle point, which gives a smooth curve bowed toward it. PolyBezier needs 3n + 1
            ' points, here 4.
            If gIni.intDuctLineCurv = 1 Then    '直線に

                P(0).X = basZumen.m2tX(lngValue1)
                P(0).Y = basZumen.m2tY(lngValue2)
                P(1).X = basZumen.m2tX(lngValue5)
                P(1).Y = basZumen.m2tY(lngValue6)
                P(2).X = basZumen.m2tX(lngValue5)
                P(2).Y = basZumen.m2tY(lngValue6)
                P(3).X = basZumen.m2tX(lngValue3)
                P(3).Y = basZumen.m2tY(lngValue4)
                Call basZumen.PolyBezier(hdc, P(0), 4)

            Else
                '四角だけは色
                If lngGroopNo = 1000 Then
                    ' Group 1000 draws a filled band from the start point to the middle point,
                    ' offset by halfW up and down in device Y only, so its thickness is measured
                    ' vertically whatever the segment's direction. halfW divides out
                    ' gsngDuctRatioNew, halves the result and shrinks it by 0.8 from j = 20: with
                    ' ratio 1, j = 10 gives 5 and j = 20 gives 8.
                    Dim halfW As Integer
                    halfW = Math.Floor(j / 2)
                    If j >= 20 Then
                        halfW = Math.Floor(j * 0.9 / 2)
                    End If
                    halfW = Math.Floor(j / gsngDuctRatioNew / 2)
                    If j >= 20 Then
                        halfW = Math.Floor((j / gsngDuctRatioNew / 2) * 0.8)
                    End If
                    P(0).X = basZumen.m2tX(lngValue1)
                    P(0).Y = basZumen.m2tY(lngValue2) - halfW
                    P(1).X = basZumen.m2tX(lngValue5)
                    P(1).Y = basZumen.m2tY(lngValue6) - halfW
                    P(2).X = basZumen.m2tX(lngValue5)
                    P(2).Y = basZumen.m2tY(lngValue6) + halfW
                    P(3).X = basZumen.m2tX(lngValue1)
                    P(3).Y = basZumen.m2tY(lngValue2) + halfW

                    ' The fill follows the color mode: black for modes 1 and 2, and for mode 3 a
                    ' per-type color that matches the mode-3 pen colors above. The band outline is
                    ' drawn with the pen already selected.
                    Select Case (basZumen.gintDuctColorMode)
                        Case 1
                            brushsikibetu = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
                        Case 2
                            brushsikibetu = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
                        Case 3
                            Select Case lngValue7
                                Case 4, 13 'ダクト　四角
                                    brushsikibetu = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black))
                                Case 22, 23 'オリジナルダクト
                                    brushsikibetu = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.DarkGoldenrod))

                                Case 5, 14    'ダクト　四角内法
                                    brushsikibetu = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Blue))
                                Case 6, 15  'ダクト　四角内法のみ
                                    brushsikibetu = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Magenta))

                                Case 7, 16
                                    brushsikibetu = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.OliveDrab))
                                Case 8, 17
                                    brushsikibetu = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Cyan))
                                Case 9, 18
                                    brushsikibetu = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Green))
                                Case 10, 19
                                    brushsikibetu = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Orange))
                                Case 11, 20
                                    brushsikibetu = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Plum))
                                Case 12, 21 '天井吹き出し口
                                    brushsikibetu = basZumen.CreateSolidBrush(System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Orange))
                            End Select
                    End Select

                    ' The brush is selected only for the Polygon call and restored right after, so
                    ' it is no longer selected when it is deleted.
                    oldBrush = basZumen.SelectObject(hdc, brushsikibetu)

                    Call basZumen.Polygon(hdc, P(0), 4)
                    Call basZumen.SelectObject(hdc, oldBrush)
                    Call basZumen.DeleteObject(brushsikibetu)
                Else
                    ' Non-group-1000 entries with the curve setting off draw two straight
                    ' segments, start to middle to end. This is the same path the white underlay
                    ' took for types other than 24.
                    Dim byPntTyp() As Byte
                    ReDim byPntTyp(3)
                    P(0).X = basZumen.m2tX(lngValue1)
                    P(0).Y = basZumen.m2tY(lngValue2)
                    P(1).X = basZumen.m2tX(lngValue5)
                    P(1).Y = basZumen.m2tY(lngValue6)
                    P(2).X = basZumen.m2tX(lngValue3)
                    P(2).Y = basZumen.m2tY(lngValue4)

                    byPntTyp(0) = 6 'PT_MOVETO
                    byPntTyp(1) = 2 'PT_LINETO
                    byPntTyp(2) = 2 'PT_LINETO
                    Call basZumen.PolyDraw(hdc, P(0), byPntTyp(0), 3)

                End If
            End If

            ' Restores the earlier pen first and only then frees the colored pen, because GDI must
            ' not delete a pen that is still selected into a device context.
            Call basZumen.SelectObject(hdc, n)
            Call basZumen.DeleteObject(pen)
        End If
    End Sub

End Class
