' Draws the fixed sheet background onto a device context: blue title rules, two bitmaps, fixed
' notice text, the project name, plan title, company name, a creator label with a divider, an
' optional legend row, and the drawing name read from the database inside a frame. Most positions
' are sheet units passed through m2b and then m2tX/m2tY/m2tW/m2tH before reaching GDI. Each pen,
' brush or font is created, selected, used, then the previous object is reselected before
' deletion, so the DC ends each section with its prior selections. Behaviour depends on shared
' state: gcintPrnSw, L_W, LayIni, gIni, gintPlanTitle, frmMain.leadSub and gcmd.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Module basZumen

Public Sub DrawZumenBackground2(ByRef hdc As Integer)

    Dim tPoint As POINTAPI
    Dim hBmpMemDC As Integer
    Dim sngHReSize As Short
    Dim sngVReSize As Short
    Dim sngx As Short
    Dim sngy As Integer
    Dim hBrush As Integer
    Dim wKaisya As String
    Dim str名称 As String
    Dim wstrKenmei As String
    Dim hwfnt As Integer
    Dim hBrushOld As Integer
    Dim hPenWaku As Integer
    Dim hPenOld As Integer
    Dim i As Short
    Dim intX1 As Short
    Dim intX2 As Short
    Dim intY1 As Short
    Dim intY2 As Short

    Dim kijun As Integer

    ' The border pen is four times wider (12 against 3) when gcintPrnSw is 1.
    If gcintPrnSw = 1 Then
        hPenWaku = CreatePen(0, 12, RGB(0, 0, 255))
    Else
        hPenWaku = CreatePen(0, 3, RGB(0, 0, 255))
    End If

    hPenOld = SelectObject(hdc, hPenWaku)
    '新しい色でブラシを生成して、選択
    hBrush = CreateSolidBrush(RGB(0, 0, 255))
    hBrushOld = SelectObject(hdc, hBrush)


    ' The blue solid brush fills each rectangle, so a rectangle two units tall, such as 19 to 21,
    ' appears as a thick bar rather than an outline.
    Rectangle(hdc, m2tX(m2b(20)), m2tY(m2b(19)), m2tX(m2b(410)), m2tY(m2b(21))) 'タイトル上側
    Rectangle(hdc, m2tX(m2b(20)), m2tY(m2b(280)), m2tX(m2b(410)), m2tY(m2b(281))) 'タイトル下側
    Rectangle(hdc, m2tX(m2b(20)), m2tY(m2b(280)), m2tX(m2b(410)), m2tY(m2b(282))) 'タイトル下側
    ' tPoint only receives the previous pen position; the value is not read.
    MoveToEx(hdc, m2tX(m2b(20)), m2tY(m2b(260)), tPoint)
    LineTo(hdc, m2tX(m2b(410)), m2tY(m2b(260)))


    '選択解除、生成したブラシを削除する
    SelectObject(hdc, hBrushOld)
    DeleteObject(hBrush)

    SelectObject(hdc, hPenOld)
    DeleteObject(hPenWaku)

    ' Each image goes through the same sequence: Load, Size to the target cell (50 by 10 sheet
    ' units here), GetBitmapDC, then BitBlt with SRCCOPY (&HCC0020) onto hdc.
    EFanPlanPh11.frmMain.leadSub.Load(gIni.strPictFolder & "\NATIONAL_kiribari.bmp", 24, 1, 1)
    EFanPlanPh11.frmMain.leadSub.Size(m2tW(m2b(50)), m2tH(m2b(10)), 1)
    hBmpMemDC = EFanPlanPh11.frmMain.leadSub.GetBitmapDC
    If gcintPrnSw = 2 Then
        Call BitBlt(hdc, m2tX(m2b(360)), m2tY(m2b(8)), m2tW(m2b(50)), m2tH(m2b(10)), hBmpMemDC, -0, -0, &HCC0020)
    Else
        Call BitBlt(hdc, m2tX(m2b(360)), m2tY(m2b(8)), m2tW(m2b(50)), m2tH(m2b(10)), hBmpMemDC, -0, -0, &HCC0020)
    End If
    ' The bitmap DC is released before the next Load reuses the same control.
    EFanPlanPh11.frmMain.leadSub.ReleaseBitmapDC()

    EFanPlanPh11.frmMain.leadSub.Load(gIni.strPictFolder & "\caution.jpg", 24, 1, 1)
    EFanPlanPh11.frmMain.leadSub.Size(m2tW(m2b(8)), m2tH(m2b(8)), 1)
    hBmpMemDC = EFanPlanPh11.frmMain.leadSub.GetBitmapDC()
    Call BitBlt(hdc, m2tX(m2b(22)), m2tY(m2b(267)), m2tW(m2b(8)), m2tH(m2b(8)), hBmpMemDC, -0, -0, &HCC0020)
    EFanPlanPh11.frmMain.leadSub.ReleaseBitmapDC()


    hwfnt = CreateFont(CInt(L_W.Ratio * m2b(4)), CInt(L_W.Ratio * m2b(4) / 2), 0, 0, 0, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ ゴシック")
    hBrushOld = SelectObject(hdc, hwfnt)
    SelectObject(hdc, hBrushOld)
    DeleteObject(hwfnt)

    ' Background mode 1 (transparent) is never reset here, so all later text in this method is
    ' drawn without an opaque box.
    SetBkMode(hdc, 1) '透明にするための設定

    ' Font height is the sheet size scaled by L_W.Ratio, and width is half the height.
    hwfnt = CreateFont(CInt(L_W.Ratio * m2b(3)), CInt(L_W.Ratio * m2b(3) / 2), 0, 0, 0, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ ゴシック")
    hBrushOld = SelectObject(hdc, hwfnt)

    TextOut(hdc, m2tX(m2b(34)), m2tY(m2b(263)), "ここに掲載している商品の設置工事や使用方法に関しましては、", 58)
    TextOut(hdc, m2tX(m2b(34)), m2tY(m2b(267)), "各商品ごとに、より詳細な資料や取扱説明書をご用意していま", 56)
    TextOut(hdc, m2tX(m2b(34)), m2tY(m2b(271)), "す。ご採用に関しましては、これらの関連資料をよくお読みの", 56)
    TextOut(hdc, m2tX(m2b(34)), m2tY(m2b(275)), "上で正しい設置やご使用をお願いします。", 38)

    TextOut(hdc, m2tX(m2b(130)), m2tY(m2b(263)), "※各商品の価格には、配送・設置調整費、部材・工事費、使用済み商品の引き取り費等は含まれておりません｡", 100)
    TextOut(hdc, m2tX(m2b(130)), m2tY(m2b(267)), "※図面は、スペースイメージで実際の寸法と異なる場合があります。また、各商品の色はCGカラーのため、実際", 100)
    TextOut(hdc, m2tX(m2b(130)), m2tY(m2b(271)), "の色と異なる場合があります｡実際の商品には､ご使用上の注意を表示しているものがあります｡ ", 86)
    TextOut(hdc, m2tX(m2b(21)), m2tY(m2b(283)), "製品の定格およびデザインは、改善等のために予告なく変更する場合があります。ご採用機種ご決定の際は、必ず弊社担当へご相談頂き、商品カタログで詳細をお確かめください。", 162)


    SelectObject(hdc, hBrushOld)
    DeleteObject(hwfnt)

    '案件名
    wstrKenmei = L_W.Kenmei

    ' Padding with 30 spaces and then RTrim-measuring gives i the byte length of the name itself.
    wstrKenmei = RTrim(wstrKenmei) & Space(30)
    i = AnsiLenb(RTrim(wstrKenmei))
    If i <= 30 Then  '半角で30文字なら
        kijun = 8
        ' sngy is an Integer, so 11.1 is stored as 11 and 11.9 as 12; names up to 30 bytes get
        ' size 8, up to 40 get 6, longer ones get 5 and sit one unit lower.
        sngy = 11.1
    ElseIf i <= 40 Then
        kijun = 6
        sngy = 11.1
    Else
        kijun = 5
        sngy = 11.9
    End If
    hwfnt = CreateFont(CInt(L_W.Ratio * m2b(kijun)), CInt(L_W.Ratio * m2b(kijun) / 2), 0, 0, 0, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ ゴシック")
    hBrushOld = SelectObject(hdc, hwfnt)
    ' The count comes from the trimmed text, so the padding spaces are not drawn.
    TextOut(hdc, m2tX(m2b(20)), m2tY(m2b(sngy)), wstrKenmei, AnsiLenb(Trim(wstrKenmei)))
    SelectObject(hdc, hBrushOld)
    DeleteObject(hwfnt)

    'タイトル・客表示
    str名称 = ""
    kijun = 160
    ' Plans numbered below 80 always get the ventilation title; otherwise gintPlanTitle chooses,
    ' and any unlisted value leaves the title empty at x 160.
    If L_W.PlanNo < 80 Then
        str名称 = "換気システムご提案書"
        kijun = 176
    Else

        Select Case gintPlanTitle
            Case 0, 1
                str名称 = "換気システムご提案書"
                kijun = 176
            Case 2
                str名称 = "空調システムご提案書"
                kijun = 176
            Case 3
                str名称 = "空質空調システムご提案書"
                ' This title has two more characters than the others, so it starts 12 units
                ' further left.
                kijun = 164
            Case 4
                str名称 = "空質システムご提案書"
                kijun = 176
        End Select
    End If
    ' Weight 700 makes the title bold.
    hwfnt = CreateFont(CInt(L_W.Ratio * m2b(8)), CInt(L_W.Ratio * m2b(8) / 2), 0, 0, 700, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ ゴシック")
    hBrushOld = SelectObject(hdc, hwfnt)
    TextOut(hdc, m2tX(m2b(kijun)), m2tY(m2b(11)), str名称, AnsiLenb(str名称))
    SelectObject(hdc, hBrushOld)
    DeleteObject(hwfnt)

    '会社名
    wKaisya = getKaisyaNameP()

    wKaisya = Trim(wKaisya) & Space(30)
    i = AnsiLenb(Trim(wKaisya))
    ' Company names up to 36 bytes use size 6 at y 271; longer ones drop to size 4 at y 272 (the
    ' fractions are lost to the Integer).
    If i <= 36 Then
        kijun = 6
        sngy = 271.1
    Else
        kijun = 4
        sngy = 272.1
    End If
    hwfnt = CreateFont(CInt(L_W.Ratio * m2b(kijun)), CInt(L_W.Ratio * m2b(kijun) / 2), 0, 0, 0, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ ゴシック")
    hBrushOld = SelectObject(hdc, hwfnt)
    TextOut(hdc, m2tX(m2b(292)), m2tY(m2b(sngy)), wKaisya, AnsiLenb(Trim(wKaisya)))
    SelectObject(hdc, hBrushOld)
    DeleteObject(hwfnt)

    '作成者
    sngx = 5
    sngy = 262
    str名称 = "作成："
    hwfnt = CreateFont(CInt(L_W.Ratio * m2b(sngx)), CInt(L_W.Ratio * m2b(sngx) / 2), 0, 0, 0, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ ゴシック")
    hBrushOld = SelectObject(hdc, hwfnt)
    TextOut(hdc, m2tX(m2b(292)), m2tY(m2b(sngy)), str名称, AnsiLenb(Trim(str名称)))
    SelectObject(hdc, hBrushOld)
    DeleteObject(hwfnt)

    hPenWaku = CreatePen(0, 3, RGB(0, 0, 255))
    hPenOld = SelectObject(hdc, hPenWaku)
    '新しい色でブラシを生成して、選択
    hBrush = CreateSolidBrush(RGB(0, 0, 255))
    hBrushOld = SelectObject(hdc, hBrush)

    ' A vertical divider at x 288 runs from 262 to 278, just left of the creator and company text
    ' at x 292.
    MoveToEx(hdc, m2tX(m2b(288)), m2tY(m2b(262)), tPoint)
    LineTo(hdc, m2tX(m2b(288)), m2tY(m2b(278)))

    '選択解除、生成したブラシを削除する
    SelectObject(hdc, hBrushOld)
    DeleteObject(hBrush)

    SelectObject(hdc, hPenOld)
    DeleteObject(hPenWaku)


    '凡例
    If LayIni.Hanrei1 = 0 Then
        '新しい色でペンを生成して、選択
        hPenWaku = CreatePen(0, 1, RGB(0, 0, 255))
        ' hBrushOld holds the previously selected pen here.
        hBrushOld = SelectObject(hdc, hPenWaku)
        ' One horizontal rule at y 28 and vertical rules at x 20, 37, 70, 103, 148, 184 and 220
        ' form the legend cells between y 20 and 28.
        MoveToEx(hdc, m2tX(m2b(20)), m2tY(m2b(28)), tPoint)
        LineTo(hdc, m2tX(m2b(220)), m2tY(m2b(28)))
        MoveToEx(hdc, m2tX(m2b(37)), m2tY(m2b(20)), tPoint)
        LineTo(hdc, m2tX(m2b(37)), m2tY(m2b(28)))
        MoveToEx(hdc, m2tX(m2b(70)), m2tY(m2b(20)), tPoint)
        LineTo(hdc, m2tX(m2b(70)), m2tY(m2b(28)))
        MoveToEx(hdc, m2tX(m2b(103)), m2tY(m2b(20)), tPoint)
        LineTo(hdc, m2tX(m2b(103)), m2tY(m2b(28)))
        MoveToEx(hdc, m2tX(m2b(148)), m2tY(m2b(20)), tPoint)
        LineTo(hdc, m2tX(m2b(148)), m2tY(m2b(28)))
        MoveToEx(hdc, m2tX(m2b(184)), m2tY(m2b(20)), tPoint)
        LineTo(hdc, m2tX(m2b(184)), m2tY(m2b(28)))
        MoveToEx(hdc, m2tX(m2b(220)), m2tY(m2b(20)), tPoint)
        LineTo(hdc, m2tX(m2b(220)), m2tY(m2b(28)))
        MoveToEx(hdc, m2tX(m2b(20)), m2tY(m2b(20)), tPoint)
        LineTo(hdc, m2tX(m2b(20)), m2tY(m2b(28)))

        '選択解除、生成したペンを削除する
        SelectObject(hdc, hBrushOld)
        DeleteObject(hPenWaku)

        ' Each legend symbol uses a fresh Zukei: intType chooses the shape, lngValue1/lngValue2
        ' are passed unconverted while the size values go through m2b.
        Dim zobj As New Zukei
        zobj.intType = 14
        zobj.lngValue1 = 173
        zobj.lngValue2 = 94
        zobj.lngValue5 = m2b(4)
        zobj.lngValue6 = 0
        zobj.Draw(hdc)
        zobj = Nothing

        zobj = New Zukei
        zobj.intType = 16
        zobj.lngValue1 = 303
        zobj.lngValue2 = 94
        zobj.lngValue5 = m2b(4)
        zobj.lngValue6 = 0
        zobj.Draw(hdc)
        zobj = Nothing

        zobj = New Zukei
        zobj.intType = 24
        zobj.lngValue1 = 421
        ' The vertical position is raised by half of m2b(4) and the size is 2.5 by 1.2 times
        ' m2b(4).
        zobj.lngValue2 = 94.5 - m2b(4) / 2
        zobj.lngValue5 = m2b(4) * 2.5
        zobj.lngValue6 = m2b(4) * 1.2
        zobj.Draw(hdc)
        zobj = Nothing

        zobj = New Zukei
        zobj.intType = 34
        zobj.lngValue1 = 608
        zobj.lngValue2 = 94.5 + m2b(2) / 2
        zobj.lngValue5 = m2b(4)
        zobj.lngValue6 = 0
        zobj.Draw(hdc)
        zobj = Nothing

        zobj = New Zukei
        zobj.intType = 35
        zobj.lngValue1 = 750
        zobj.lngValue2 = 94
        zobj.lngValue5 = m2b(4)
        zobj.lngValue6 = 0
        zobj.Draw(hdc)
        zobj = Nothing

        sngx = 3
        sngy = 3
        hwfnt = CreateFont(CInt(L_W.Ratio * m2b(sngx)), CInt(L_W.Ratio * m2b(sngy) / 2), 0, 0, 0, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ ゴシック")
        hBrushOld = SelectObject(hdc, hwfnt)
        TextOut(hdc, m2tX(m2b(21)), m2tY(m2b(23)), "　凡　例", 8)
        TextOut(hdc, m2tX(m2b(51)), m2tY(m2b(23)), "通気あり", 8)
        TextOut(hdc, m2tX(m2b(86)), m2tY(m2b(23)), "通気なし", 8)
        TextOut(hdc, m2tX(m2b(120)), m2tY(m2b(23)), "換気対象外エリア", 16)
        TextOut(hdc, m2tX(m2b(162)), m2tY(m2b(23)), "ダクト立上り", 12)
        TextOut(hdc, m2tX(m2b(198)), m2tY(m2b(23)), "ダクト立下り", 12)
        SelectObject(hdc, hBrushOld)
        DeleteObject(hwfnt)

    End If

    '図面名称
    wstrKenmei = ""
    ' The ID is concatenated into the SQL text; the loop keeps the last row's name plus CRLF, and
    ' the name stays empty when no row matches.
    gcmd.CommandText = "select * from tblZumen WHERE SeqNumber=" & CStr(L_W.ZumenID)
    gdbRD = gcmd.ExecuteReader()
    While gdbRD.Read
        wstrKenmei = gdbRD.Item("ZumenName").ToString & vbCrLf
    End While
    gdbRD.Close()

    sngx = 8
    hwfnt = CreateFont(CInt(L_W.Ratio * m2b(sngx)), CInt(L_W.Ratio * m2b(sngx) / 2), 0, 0, 0, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ ゴシック")
    hBrushOld = SelectObject(hdc, hwfnt)

    ' The measured width and height set the size of the frame drawn below.
    sngHReSize = GetTextWidth(wstrKenmei, 8)

    sngVReSize = GetTextHeight(wstrKenmei, 8)

    ' x shifts left by 4 units per byte beyond 4; a 22-byte value gives 390 − (22 − 4) × 4 = 318.
    sngx = CShort(390 - (AnsiLenb(wstrKenmei) - 4) * 8 / 2)
    sngy = 245
    TextOut(hdc, m2tX(m2b(sngx)), m2tY(m2b(sngy)), wstrKenmei, AnsiLenb(Trim(wstrKenmei)))
    SelectObject(hdc, hBrushOld)
    DeleteObject(hwfnt)

    hPenWaku = CreatePen(0, 2, RGB(0, 0, 0))
    hBrushOld = SelectObject(hdc, hPenWaku)

    ' The frame starts 4 sheet units left of and above the text; the measured size is added after
    ' m2b, so it is not scaled by m2b.
    intX1 = m2b(sngx - 4)
    intY1 = m2b(sngy - 4)
    intX2 = m2b(sngx) + sngHReSize
    intY2 = m2b(sngy + 4) + sngVReSize
    MoveToEx(hdc, m2tX(intX1), m2tY(intY1), tPoint)
    LineTo(hdc, m2tX(intX2), m2tY(intY1))
    LineTo(hdc, m2tX(intX2), m2tY(intY2))
    LineTo(hdc, m2tX(intX1), m2tY(intY2))
    LineTo(hdc, m2tX(intX1), m2tY(intY1))

    SelectObject(hdc, hBrushOld)
    DeleteObject(hPenWaku)

End Sub

End Module
