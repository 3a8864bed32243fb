' Draws a drawing's title block onto a GDI device context. It draws a framed box with a management
' number, two fixed notice lines and a version string. For plan numbers of 50 and above, it adds a
' second box giving the symbol drawing scale, read from tblZukeiD rows for the current drawing ID
' through the shared gcmd and gdbRD. Every position passes through m2b and then m2tX or m2tY, and
' font sizes are multiplied by L_W.Ratio. Each pen and font is selected, used, then swapped back
' out and deleted before the next is created.
Option Strict Off
Option Explicit On
Partial Module basZumen

    '-----------------------------------------------------------------------------
    '　■関数名：DrawZumenTable1(hdc)
    '　■機能：図面表(ver1)の描画
    '-----------------------------------------------------------------------------
    Public Sub DrawZumenTable1(ByRef hdc As Integer)

        Dim MyPen As Integer             ' 新しいペンの識別番号
        Dim OldPen As Integer            ' 旧ペンの識別番号

        Dim MyPoint As POINTAPI          ' ポイント

        Dim Msg As String
        Dim PicWk As String

        Dim hFont As Integer
        Dim hFontOld As Integer


        '----------
        'Pen作成
        '----------
        ' Penオブジェクトの作成
        MyPen = CreatePen(0, 1, RGB(0, 0, 0))
        ' The previous pen is kept so it can be reselected before MyPen is deleted.
        OldPen = SelectObject(hdc, MyPen)
        '--- 表外枠罫線 太線
        MoveToEx(hdc, m2tX(m2b(330)), m2tY(m2b(10)), MyPoint)
        ' Closes a rectangle from x 330 to 410 and y 10 to 18, which is later split by the divider
        ' at x 352 into a label cell and a value cell.
        LineTo(hdc, m2tX(m2b(410)), m2tY(m2b(10)))
        LineTo(hdc, m2tX(m2b(410)), m2tY(m2b(18)))
        LineTo(hdc, m2tX(m2b(330)), m2tY(m2b(18)))
        LineTo(hdc, m2tX(m2b(330)), m2tY(m2b(10)))
        '--- 罫線
        MoveToEx(hdc, m2tX(m2b(352)), m2tY(m2b(10)), MyPoint)
        LineTo(hdc, m2tX(m2b(352)), m2tY(m2b(18)))

        Call SelectObject(hdc, OldPen)
        Call DeleteObject(MyPen)

        ' The character width is half the height, so both scale together with L_W.Ratio.
        hFont = CreateFont(m2b(4) * L_W.Ratio, m2b(4) / 2 * L_W.Ratio,
                           0, 0, 0, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ ゴシック")    '// 論理フォント作成()
        hFontOld = SelectObject(hdc, hFont)

        '--- 管理番号
        TextOut(hdc, m2tX(m2b(331)), m2tY(m2b(12)), "管理番号", 8)
        ' Padding with 20 spaces keeps the string at least as long as the fixed count of 20, even
        ' when the number is blank; anything longer is cut to what that count allows.
        TextOut(hdc, m2tX(m2b(353)), m2tY(m2b(12)), Trim(L_W.KanriNo) + Space(20), 20)

        Call SelectObject(hdc, hFontOld)
        DeleteObject(hFont)

        hFont = CreateFont(m2b(3) * L_W.Ratio, m2b(3) / 2 * L_W.Ratio,
                           0, 0, 0, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ ゴシック")    '// 論理フォント作成()
        hFontOld = SelectObject(hdc, hFont)

        Msg = "※本資料は貴社情報による参考資料です。"
        TextOut(hdc, m2tX(m2b(21)), m2tY(m2b(292)), Msg, AnsiLenB(Msg))

        Msg = L_W.VerNo
        TextOut(hdc, m2tX(m2b(381)), m2tY(m2b(289)), Msg, AnsiLenB(Msg))

        Msg = "※換気口等の空気吹出し口の設置にあたっては、住宅用防災警報器との関係にご注意ください。"
        TextOut(hdc, m2tX(m2b(21)), m2tY(m2b(289)), Msg, AnsiLenB(Msg))

        Call SelectObject(hdc, hFontOld)
        DeleteObject(hFont)


        '----------
        '図形縮尺取得()
        '----------
        If L_W.PlanNo < 50 Then Exit Sub

        Dim ZUKEI_MINRATIO As Short         ' 最小倍率表示用
        Dim ZUKEI_MAXRATIO As Short         ' 最大倍率表示用

        Dim zumen_id As Short
        Dim zukei_rs As Short
        Dim Zukei_type As String


        ZUKEI_MINRATIO = 0
        ZUKEI_MAXRATIO = 0
        zumen_id = L_W.ZumenID
        Zukei_type = ""

        '------------
        '該当レコード取得
        '------------
        gcmd.CommandText = "select * from tblZukeiD WHERE ZumenID=" & zumen_id & " ORDER BY ZumenID"
        gdbRD = gcmd.ExecuteReader()

        If gdbRD.HasRows = True Then

            Do While gdbRD.Read()

                ' Only zktBezier and zktRatio rows affect the scale; other types are read past.
                Zukei_type = Trim(gdbRD("ZukeiType").ToString)

                Select Case Zukei_type
                    Case "zktBezier", "zktRatio"

                        '------------
                        '最大倍率、最小倍率を記憶
                        '------------
                        zukei_rs = CIntSafty(gdbRD("Scale_S").ToString)

                        ' A zero scale counts as 1, because zero in ZUKEI_MINRATIO means no scale
                        ' has been seen yet.
                        If zukei_rs = 0 Then
                            zukei_rs = 1
                        End If

                        If ZUKEI_MINRATIO = 0 Then
                            ZUKEI_MINRATIO = zukei_rs
                        Else
                            ' For scales 2, 2, 3 in row order, the first row sets 2, the second
                            ' matches, and the third differs, so the value becomes 9 and reading
                            ' stops.
                            If ZUKEI_MINRATIO <> zukei_rs Then

                                '複数の図形倍率がある場合
                                ZUKEI_MINRATIO = 9
                                Exit Do
                            End If
                        End If

                End Select
            Loop

        End If

        '----------
        '図形縮尺描画
        '----------
        gdbRD.Close()

        ' If no matching rows were found, nothing more is drawn; the reader has already been
        ' closed.
        If ZUKEI_MINRATIO = 0 Then Exit Sub

        MyPen = CreatePen(0, 1, RGB(0, 0, 0))
        OldPen = SelectObject(hdc, MyPen)
        ' The scale box shares its right edge, x 330, with the management-number box.
        MoveToEx(hdc, m2tX(m2b(290)), m2tY(m2b(10)), MyPoint)
        LineTo(hdc, m2tX(m2b(330)), m2tY(m2b(10)))
        LineTo(hdc, m2tX(m2b(330)), m2tY(m2b(18)))
        LineTo(hdc, m2tX(m2b(290)), m2tY(m2b(18)))
        LineTo(hdc, m2tX(m2b(290)), m2tY(m2b(10)))

        Call SelectObject(hdc, OldPen)
        Call DeleteObject(MyPen)

        hFont = CreateFont(m2b(3) * L_W.Ratio, m2b(3) / 2 * L_W.Ratio,
                           0, 0, 0, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ ゴシック")    '// 論理フォント作成()
        hFontOld = SelectObject(hdc, hFont)

        Msg = ""
        If ZUKEI_MINRATIO = 9 Then
            Msg = "シンボル描画倍率：Free"
            TextOut(hdc, m2tX(m2b(293)), m2tY(m2b(13)), Msg, 22)
        Else
            '倍率は全角文字に変換して出力する
            PicWk = StrConv(ZUKEI_MINRATIO, VbStrConv.Wide)
            Msg = "シンボル描画倍率：" & PicWk & "倍"
            TextOut(hdc, m2tX(m2b(293)), m2tY(m2b(13)), Msg, 22)
        End If

        Call SelectObject(hdc, hFontOld)
        DeleteObject(hFont)

    End Sub


End Module
