' Draws the management-number box and, when enabled, the ventilation summary table of a drawing
' onto a GDI device context, then two notes along the bottom. Positions go through m2b and then
' m2tX/m2tY, and font sizes scale with L_W.Ratio. Values come from the shared L_W and LayIni
' state, from SetLabelText, and from two queries that share the gcmd command and the gdbRD reader.
' Each reader is closed before the next query runs. Each pen or font is selected, used, and then
' swapped back out and deleted.
Option Strict Off
Option Explicit On

Imports C1.C1Zip
Imports Microsoft.VisualBasic.FileIO

Partial Module basZumen

    ''' <summary>
    ''' hdc must be a valid device context; the pens and fonts this routine creates are swapped back
    ''' out before it returns.
    ''' </summary>
    Public Sub DrawZumenTable2(ByRef hdc As Integer)


        Dim Shapex As POINTAPI
        Dim ShapeText() As String
        Dim NowX, NowY As Integer
        Dim i As Short
        Dim PenA As Integer, cPen As Integer, hFont As Integer
        Dim W, W2 As Integer, HH As Integer, kaizoIX As Integer, kouzoIX As Integer
        Dim str_out, wstr, wstr2 As String
        Dim ScaleS, Scale_Sajimax, wZumenID As Short
        ' Indices 0 to 15 are available to SetLabelText; only 5 and 7 to 12 are drawn here.
        ReDim ShapeText(15)
        PenA = CreatePen(0, 1, RGB(0, 0, 0))
        cPen = SelectObject(hdc, PenA)

        '管理番号記載領域
        With Shapex
            ' Box from 330 to 410 across and 22 to 30 down, with a divider at 352 that splits the
            ' label cell from the value cell.
            MoveToEx(hdc, m2tX(m2b(330)), m2tY(m2b(22)), Shapex)
            LineTo(hdc, m2tX(m2b(410)), m2tY(m2b(22)))      'TR
            LineTo(hdc, m2tX(m2b(410)), m2tY(m2b(30)))      'BR
            LineTo(hdc, m2tX(m2b(330)), m2tY(m2b(30)))      'BL
            LineTo(hdc, m2tX(m2b(330)), m2tY(m2b(22)))      'TL
            MoveToEx(hdc, m2tX(m2b(352)), m2tY(m2b(22)), Shapex)    '第二線
            LineTo(hdc, m2tX(m2b(352)), m2tY(m2b(30)))
        End With

        SelectObject(hdc, cPen)
        DeleteObject(PenA)

        ' Character height W with a width of half of it, so the MS Gothic glyphs draw at half
        ' their height in width.
        W = m2b(4) * L_W.Ratio
        W2 = (m2b(4) / 2) * L_W.Ratio
        hFont = CreateFont(W, W2, 0, 0, 0, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ ゴシック")
        cPen = SelectObject(hdc, hFont)
        TextOut(hdc, m2tX(m2b(331)), m2tY(m2b(24)), "管理番号", 8)
        ' Adding 20 spaces makes the string at least 20 characters long, so the fixed count of 20
        ' never runs past its end; longer numbers are cut at 20 bytes.
        TextOut(hdc, m2tX(m2b(353)), m2tY(m2b(24)), Trim$(L_W.KanriNo) & Space(20), 20)
        SelectObject(hdc, cPen)
        DeleteObject(hFont)

        '図面実寸表記　Add　20071217
        If L_W.PlanNo < 50 Then

        Else
            ' This block runs only for plans numbered 50 or higher. It works out one symbol scale
            ' for the drawing, or marks it as mixed.
            Scale_Sajimax = 0                           '最大差分用初期化
            ScaleS = 0                                  '現図面の尺度
            wZumenID = L_W.ZumenID
            str_out = ""
            gcmd.CommandText = "select * from tblZukeiD WHERE ZumenID=" & wZumenID & " ORDER BY ZumenID"
            gdbRD = gcmd.ExecuteReader()
            If Not gdbRD.HasRows Then

            Else
                ' Rows are handled in order. For scales 2, 2 the result is 2. For 2, 3 the result
                ' becomes 9 and the loop stops early. A zero Scale_S counts as 1.
                Do While gdbRD.Read()
                    str_out = Trim$(gdbRD("ZukeiType").ToString)
                    Select Case str_out
                        ' Bezier and ratio shapes are skipped and do not affect the scale.
                        Case "zktBezier", "zktRatio"

                        Case Else
                            ScaleS = CIntSafty(gdbRD("Scale_S").ToString)      'NULLだと困る

                            If ScaleS = 0 Then ScaleS = 1
                            If Scale_Sajimax = 0 Then
                                Scale_Sajimax = ScaleS
                            Else
                                If Scale_Sajimax <> ScaleS Then
                                    Scale_Sajimax = 9       '縮尺が異なる
                                    Exit Do                 '全データの縮尺確認
                                End If
                            End If
                    End Select
                Loop
            End If
            gdbRD.Close()

            ' The value is still 0 when the drawing has no rows or only skipped shape types, and
            ' then no scale box is drawn.
            If Scale_Sajimax = 0 Then               '縮尺の定義されてる図面なし

            Else
                PenA = CreatePen(0, 1, RGB(0, 0, 0))
                cPen = SelectObject(hdc, PenA)
                With Shapex
                    MoveToEx(hdc, m2tX(m2b(290)), m2tY(m2b(22)), Shapex) 'TL
                    LineTo(hdc, m2tX(m2b(330)), m2tY(m2b(22)))          'TR
                    LineTo(hdc, m2tX(m2b(330)), m2tY(m2b(30)))          'BR
                    LineTo(hdc, m2tX(m2b(290)), m2tY(m2b(30)))          'BL
                    LineTo(hdc, m2tX(m2b(290)), m2tY(m2b(22)))          'TL
                End With

                SelectObject(hdc, cPen)
                DeleteObject(PenA)
                'フォント設定
                W = m2b(3) * L_W.Ratio
                W2 = CInt((m2b(3) / 2) * L_W.Ratio)
                hFont = CreateFont(W, W2, 0, 0, 0, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ ゴシック")
                cPen = SelectObject(hdc, hFont)
                wstr = ""
                ' Both texts are 22 bytes long. "Free" has nine full-width characters plus four
                ' half-width ones, and a one-digit scale gives eleven full-width characters.
                If Scale_Sajimax = 9 Then
                    wstr = "シンボル描画倍率：" & "Free"
                    TextOut(hdc, m2tX(m2b(293)), m2tY(m2b(25)), wstr, 22)
                Else
                    ' Turns the scale into full-width digits, for example 2 becomes "２".
                    wstr2 = StrConv(Scale_Sajimax, VbStrConv.Wide, 0)
                    wstr = "シンボル描画倍率：" & wstr2 & "倍"
                    TextOut(hdc, m2tX(m2b(293)), m2tY(m2b(25)), wstr, 22)
                End If
                SelectObject(hdc, cPen)
                DeleteObject(hFont)
            End If
        End If
        '-------------------------------------------------------------------------------------------
        '物件名欄追加 Add2(国際)
        '確認済証			2013/11時点-Start
        '確認審査報告書		2013/11時点-Start
        If LayIni.Bukken = 0 Then   'Add2End
            '物件名欄追加
            '枠付け
            With Shapex
                ' Larger frame from 330 to 408 across and 22 to 67 down. It covers the same area
                ' as the management-number box drawn above.
                MoveToEx(hdc, m2tX(m2b(330)), m2tY(m2b(22)), Shapex)    'TL
                LineTo(hdc, m2tX(m2b(408)), m2tY(m2b(22)))              'TR
                LineTo(hdc, m2tX(m2b(408)), m2tY(m2b(67)))              'BR
                LineTo(hdc, m2tX(m2b(330)), m2tY(m2b(67)))              'BL
                LineTo(hdc, m2tX(m2b(330)), m2tY(m2b(22)))              'TL
                MoveToEx(hdc, m2tX(m2b(330)), m2tY(m2b(32)), Shapex)    '横線
                LineTo(hdc, m2tX(m2b(408)), m2tY(m2b(32)))
                ' With i from 1 to 6, rules are drawn at 37, 42, 47, 52, 57 and 62, below the rule
                ' at 32, which gives one row per 5 units.
                For i = 1 To 6
                    MoveToEx(hdc, m2tX(m2b(330)), m2tY(m2b(32 + i * 5)), Shapex)
                    LineTo(hdc, m2tX(m2b(408)), m2tY(m2b(32 + i * 5)))
                Next
                MoveToEx(hdc, m2tX(m2b(352)), m2tY(m2b(22)), Shapex)    '第二線
                LineTo(hdc, m2tX(m2b(352)), m2tY(m2b(67)))
            End With
            SelectObject(hdc, cPen)
            DeleteObject(PenA)
        End If
        'フォント設定
        W = m2b(3) * L_W.Ratio
        W2 = CInt((m2b(3) / 2) * L_W.Ratio)
        hFont = CreateFont(W, W2, 0, 0, 0, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ ゴシック")
        cPen = SelectObject(hdc, hFont)

        ' Fills ShapeText with the value strings drawn in the right-hand column below.
        Call SetLabelText(ShapeText)

        '----------------------------------------------------------------------------------------------------------------------------------------
        '物件名欄追加 Add2(国際)
        '確認済証				2013/11時点-Start
        '確認審査報告書			2013/11時点-Start
        If LayIni.Bukken = 0 Then   'Add2End

            ' Labels step down 5 units from 28. Each byte count is twice the label's full-width
            ' character count, for example 換気方式 is 8.
            TextOut(hdc, m2tX(m2b(331)), m2tY(m2b(28)), "換気方式", 8)
            TextOut(hdc, m2tX(m2b(331)), m2tY(m2b(33)), "換気システム", 12)
            TextOut(hdc, m2tX(m2b(331)), m2tY(m2b(38)), "管理番号", 8)
            TextOut(hdc, m2tX(m2b(331)), m2tY(m2b(43)), "延床面積", 8)
            TextOut(hdc, m2tX(m2b(331)), m2tY(m2b(48)), "平均天井高", 10)
            TextOut(hdc, m2tX(m2b(331)), m2tY(m2b(53)), "換気対象面積", 12)
            TextOut(hdc, m2tX(m2b(331)), m2tY(m2b(58)), "設計換気回数", 12)
            TextOut(hdc, m2tX(m2b(331)), m2tY(m2b(63)), "設計換気量", 10)
            ' These two notes sit at 68 and 73, below the frame bottom at 67. Each has 23
            ' full-width characters, which gives 46.
            TextOut(hdc, m2tX(m2b(331)), m2tY(m2b(68)), "※設計換気量は各換気システムの合計換気量です。", 46)
            TextOut(hdc, m2tX(m2b(331)), m2tY(m2b(73)), "※設計換気回数は設計換気量／換気対象容積です。", 46)
            TextOut(hdc, m2tX(m2b(353)), m2tY(m2b(28)), ShapeText(5), 34)
            '換気システム名表示
            str_out = ""
            gcmd.CommandText = "select * from tblPlan"
            gdbRD = gcmd.ExecuteReader()
            If Not gdbRD.HasRows Then

            Else
                ' Only the last row's PlanNameEdit is kept. With no rows, str_out stays empty.
                Do While gdbRD.Read()
                    str_out = gdbRD("PlanNameEdit").ToString              '換気システム名表示
                Loop
            End If
            gdbRD.Close()
            ' AnsiLenB makes the count match the byte length of the name, whatever its length.
            TextOut(hdc, m2tX(m2b(353)), m2tY(m2b(33)), str_out, AnsiLenB(str_out))
            TextOut(hdc, m2tX(m2b(353)), m2tY(m2b(38)), ShapeText(7), 20)
            TextOut(hdc, m2tX(m2b(353)), m2tY(m2b(43)), ShapeText(8), 20)
            TextOut(hdc, m2tX(m2b(353)), m2tY(m2b(48)), ShapeText(9), 20)
            TextOut(hdc, m2tX(m2b(353)), m2tY(m2b(53)), ShapeText(10), 20)
            TextOut(hdc, m2tX(m2b(353)), m2tY(m2b(58)), ShapeText(11), 20)
            TextOut(hdc, m2tX(m2b(353)), m2tY(m2b(63)), ShapeText(12), 20)
        End If

        '本資料は貴社情報による参考資料である旨の注意文
        Str_Out = "※本資料は貴社情報による参考資料です。確認申請時、施工時には建築士と十分な最終確認を行ってください。  " & L_W.VerNo
        ' The fixed text is 50 full-width characters (100 bytes) plus two spaces, giving 102; the
        ' version number's own byte length is then added.
        TextOut(hdc, m2tX(m2b(231)), m2tY(m2b(289)), Str_Out, 102 + AnsiLenB(L_W.VerNo))

        Str_Out = "※換気口等の空気吹出し口の設置にあたっては、住宅用防災警報器との関係にご注意ください。"
        ' Drawn at the left edge on the same row, 289, as the note above.
        TextOut(hdc, m2tX(m2b(21)), m2tY(m2b(289)), Str_Out, AnsiLenB(Str_Out))        '２０１３改正注意文

        ' Swaps the label font back out and deletes it. This font stays selected for all the text
        ' drawn since it was created.
        SelectObject(hdc, cPen)
        DeleteObject(hFont)

    End Sub


End Module
