' Draws the fixed title block and border of a drawing onto a GDI device context. A second sub adds
' a management-number cell, notice lines and, for some plans, a symbol-scale cell. Every element
' follows the same GDI cycle: create a pen or font, select it into hdc while keeping the previous
' object, draw with MoveToEx/LineTo/TextOut, then restore the previous object and delete the new
' one. Layout positions are plain numbers passed through m2b and then m2tX or m2tY. Text comes
' from the shared L_W record, the shared gcmd/gdbRD command and reader, and a separate company
' database read by getKaisyaNameP.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module basZumen

    ''' <summary>
    ''' Draws the outer frame, the bottom row of cells (company, subject, title, scale, creation
    ''' date), an optional legend strip along the top, and a boxed drawing name near the lower
    ''' right. L_W.Ratio scales every font height used here.
    ''' </summary>
    Public Sub DrawZumenBackground1(ByRef hdc As Integer) 'ADD 2017/02/20 図面下の表追加

        Dim Pen1 As Integer
        Dim hPenOld As Integer
        Dim Kanma As Integer
        Dim strKaisyaName As String
        Dim g As String
        Dim mojicnt As Short
        Dim fsize As Integer
        Dim KanmaedBosu As Integer
        Dim k As Zukei

        Dim pt As POINTAPI
        Dim RC As Integer
        Dim FW As Short
        Dim FH As Short
        Dim pos As Short
        Dim s As String
        Dim strNote As String
        Dim strEditDate As String
        Dim strToday As String
        Dim strKanma As String

        ' A 3-pixel pen is used only for the outer frame (20,10)-(410,287); the inner dividers use
        ' the 1-pixel pen created next.
        Pen1 = CreatePen(PS_SOLID, 3, RGB(0, 0, 0))
        hPenOld = SelectObject(hdc, Pen1)

        '方形
        RC = MoveToEx(hdc, m2tX((m2b(20))), m2tY((m2b(10))), pt)
        RC = LineTo(hdc, m2tX((m2b(410))), m2tY((m2b(10))))
        RC = LineTo(hdc, m2tX((m2b(410))), m2tY((m2b(287))))
        RC = LineTo(hdc, m2tX((m2b(20))), m2tY((m2b(287))))
        RC = LineTo(hdc, m2tX((m2b(20))), m2tY((m2b(10))))

        'Pen3を選択する
        RC = SelectObject(hdc, hPenOld)
        ' The pen is deselected before DeleteObject because a GDI object should not be deleted
        ' while it is still selected into a device context.
        RC = DeleteObject(Pen1)

        ' The divider at y=277 closes off the bottom row, and the verticals at x=110, 320 and 352
        ' split it into company, subject/title, scale and date cells.
        Pen1 = CreatePen(PS_SOLID, 1, RGB(0, 0, 0))
        hPenOld = SelectObject(hdc, Pen1)

        '区切線
        RC = MoveToEx(hdc, m2tX((m2b(20))), m2tY((m2b(277))), pt)
        RC = LineTo(hdc, m2tX((m2b(410))), m2tY((m2b(277))))

        RC = MoveToEx(hdc, m2tX((m2b(110))), m2tY((m2b(277))), pt)
        RC = LineTo(hdc, m2tX((m2b(110))), m2tY((m2b(287))))

        RC = MoveToEx(hdc, m2tX((m2b(320))), m2tY((m2b(277))), pt)
        RC = LineTo(hdc, m2tX((m2b(320))), m2tY((m2b(287))))

        RC = MoveToEx(hdc, m2tX((m2b(352))), m2tY((m2b(277))), pt)
        RC = LineTo(hdc, m2tX((m2b(352))), m2tY((m2b(287))))

        RC = SelectObject(hdc, hPenOld)
        RC = DeleteObject(Pen1)

        ' Width is half the height, which gives narrow characters; the charset argument 1 is
        ' DEFAULT_CHARSET. This 6-unit font is used for the fixed labels and today's date.
        Kanma = CreateFont(CInt(m2b(6) * L_W.Ratio), CInt(m2b(6) / 2 * L_W.Ratio), 0, 0, 0, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ ゴシック")
        hPenOld = SelectObject(hdc, Kanma)
        '件名
        RC = TextOut(hdc, m2tX((m2b(112))), m2tY((m2b(279))), "件名：", 6)
        '図面タイトル
        s = ""
        ' Plans numbered below 80 always get the ventilation title; from 80 up, gintPlanTitle
        ' chooses it, and values outside 0 to 4 leave s empty. Shorter titles are padded with
        ' full-width spaces so each is nine double-byte characters (18 bytes), matching the count
        ' passed to TextOut and right-aligning them at x=262.
        If L_W.PlanNo < 80 Then
            s = "　　　換気プラン図"
        Else
            Select Case gintPlanTitle
                Case 0 To 1
                    s = "　　　換気プラン図"
                Case 2
                    s = "　　　空調プラン図"
                Case 3
                    s = "空調・換気プラン図"
                Case 4
                    s = "　　　空質プラン図"
            End Select
        End If
        RC = TextOut(hdc, m2tX((m2b(262))), m2tY((m2b(279))), s, 18)
        '縮尺
        RC = TextOut(hdc, m2tX((m2b(322))), m2tY((m2b(279))), "縮尺 Free", 9)
        '作成日
        RC = TextOut(hdc, m2tX((m2b(354))), m2tY((m2b(279))), "作成日", 6)

        strNote = ""
        strNote = "※施工時には建築士と十分な最終確認を行ってください。"
        ' AnsiLenB gives the byte count TextOut needs for double-byte text, so the count follows
        ' the string rather than a fixed number.
        RC = TextOut(hdc, m2tX((m2b(219))), m2tY((m2b(289))), strNote, AnsiLenB(strNote))

        ' The EditDate column is never read; the query only decides whether g receives L_W.Kenmei,
        ' so with no tblBukken row the subject stays empty.
        g = ""
        gcmd.CommandText = "select EditDate from tblBukken"
        gdbRD = gcmd.ExecuteReader
        Do While (gdbRD.Read()) = True
            g = L_W.Kenmei
            Exit Do
        Loop
        gdbRD.Close()

        strEditDate = ""
        strToday = ""
        ' The creation-date cell shows the date at drawing time, not a stored date; the yyyy/MM/dd
        ' format is always 10 characters, which matches the count.
        strToday = Format(Now, "yyyy/MM/dd")
        RC = TextOut(hdc, m2tX((m2b(375))), m2tY((m2b(279))), strToday, 10)

        RC = SelectObject(hdc, hPenOld)
        RC = DeleteObject(Kanma)

        '件名
        g = RTrim(g) & Space(30)
        ' Padding is stripped before measuring, so only the subject's own bytes decide the size. A
        ' subject of 41 bytes or more gets a 5-unit font lowered to y=280; anything shorter gets 6
        ' units at y=279.
        mojicnt = AnsiLenB(RTrim(g))
        If mojicnt > 40 Then
            fsize = 5
            KanmaedBosu = 280
        Else
            fsize = 6
            KanmaedBosu = 279
        End If
        Kanma = CreateFont(CInt(m2b(fsize) * L_W.Ratio), CInt(m2b(fsize) / 2 * L_W.Ratio), 0, 0, 0, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ ゴシック")
        hPenOld = SelectObject(hdc, Kanma)
        ' The count is the trimmed byte length, so the 30 padding spaces added above are not
        ' drawn.
        RC = TextOut(hdc, m2tX((m2b(130))), m2tY((m2b(KanmaedBosu))), g, AnsiLenB(Trim(g)))
        RC = SelectObject(hdc, hPenOld)
        RC = DeleteObject(Kanma)

        '会社名
        strKaisyaName = getKaisyaNameP()
        ' Longer company names get smaller fonts: up to 26 bytes use size 6, 27 to 34 use 5, 35 to
        ' 40 use 4, and longer names use 3 at y=281. For example, a 30-byte name gets size 5 at
        ' y=280. The size-4 branch sets no y, so it keeps the y chosen for the subject above (279
        ' or 280).
        strKaisyaName = Trim(strKaisyaName) & Space(30)
        mojicnt = AnsiLenB(Trim(strKaisyaName))
        If mojicnt <= 26 Then
            fsize = 6
            KanmaedBosu = 279
        ElseIf mojicnt <= 34 Then
            fsize = 5
            KanmaedBosu = 280
        ElseIf mojicnt <= 40 Then
            fsize = 4
        Else
            fsize = 3
            KanmaedBosu = 281
        End If
        Kanma = CreateFont(CInt(m2b(fsize) * L_W.Ratio), CInt(m2b(fsize) / 2 * L_W.Ratio), 0, 0, 0, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ ゴシック")
        hPenOld = SelectObject(hdc, Kanma)
        RC = TextOut(hdc, m2tX((m2b(22))), m2tY((m2b(KanmaedBosu))), strKaisyaName, AnsiLenB(Trim(strKaisyaName)))
        RC = SelectObject(hdc, hPenOld)
        RC = DeleteObject(Kanma)

        '凡例
        If LayIni.Hanrei0 = 0 Then
            ' Drawn only when LayIni.Hanrei0 is 0. This is a strip from x=20 to 220 between y=10
            ' and 18, divided at 37, 70, 103, 148 and 184 into a heading cell and five sample
            ' cells.
            Pen1 = CreatePen(PS_SOLID, 1, RGB(0, 0, 0))
            hPenOld = SelectObject(hdc, Pen1)

            '区切線
            RC = MoveToEx(hdc, m2tX((m2b(20))), m2tY((m2b(18))), pt)
            RC = LineTo(hdc, m2tX((m2b(220))), m2tY((m2b(18))))

            RC = MoveToEx(hdc, m2tX((m2b(37))), m2tY((m2b(10))), pt)
            RC = LineTo(hdc, m2tX((m2b(37))), m2tY((m2b(18))))

            RC = MoveToEx(hdc, m2tX((m2b(70))), m2tY((m2b(10))), pt)
            RC = LineTo(hdc, m2tX((m2b(70))), m2tY((m2b(18))))

            RC = MoveToEx(hdc, m2tX((m2b(103))), m2tY((m2b(10))), pt)
            RC = LineTo(hdc, m2tX((m2b(103))), m2tY((m2b(18))))

            RC = MoveToEx(hdc, m2tX((m2b(148))), m2tY((m2b(10))), pt)
            RC = LineTo(hdc, m2tX((m2b(148))), m2tY((m2b(18))))

            RC = MoveToEx(hdc, m2tX((m2b(184))), m2tY((m2b(10))), pt)
            RC = LineTo(hdc, m2tX((m2b(184))), m2tY((m2b(18))))

            RC = MoveToEx(hdc, m2tX((m2b(220))), m2tY((m2b(10))), pt)
            RC = LineTo(hdc, m2tX((m2b(220))), m2tY((m2b(18))))

            RC = SelectObject(hdc, hPenOld)
            RC = DeleteObject(Pen1)

            ' Each legend sample is a new Zukei configured through intType and its lngValue
            ' fields, then drawn by its own Draw. Here lngValue1 and lngValue2 are given without
            ' m2b, unlike the line coordinates, while lngValue5 is passed through m2b.
            k = New Zukei
            k.intType = 14
            k.lngValue1 = 173
            k.lngValue2 = 55
            k.lngValue5 = m2b(4)
            k.lngValue6 = 0
            k.Draw(hdc)
            k = Nothing

            k = New Zukei
            k.intType = LR_LOADFROMFILE
            k.lngValue1 = 303
            k.lngValue2 = 55
            k.lngValue5 = m2b(4)
            k.lngValue6 = 0
            k.Draw(hdc)
            k = Nothing

            k = New Zukei
            k.intType = 24
            k.lngValue1 = 421
            k.lngValue2 = CInt(55.125 - m2b(4) / 2)
            k.lngValue5 = CInt(m2b(4) * 2.5)
            k.lngValue6 = CInt(m2b(4) * 1.2)
            k.Draw(hdc)
            k = Nothing

            k = New Zukei
            k.intType = 34
            k.lngValue1 = 608
            k.lngValue2 = CInt(55.125 + m2b(2) / 2)
            k.lngValue5 = m2b(4)
            k.lngValue6 = 0
            k.Draw(hdc)
            k = Nothing

            k = New Zukei
            k.intType = 35
            k.lngValue1 = 750
            k.lngValue2 = 55
            k.lngValue5 = m2b(4)
            k.lngValue6 = 0
            k.Draw(hdc)
            k = Nothing

            ' Labels use a 3-unit font and sit at y=13 inside their cells; each count is the byte
            ' length of a double-byte label, for example 8 bytes for four characters.
            Kanma = CreateFont(CInt(m2b(3) * L_W.Ratio), CInt(m2b(3) / 2 * L_W.Ratio), 0, 0, 0, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ ゴシック")
            hPenOld = SelectObject(hdc, Kanma)
            RC = TextOut(hdc, m2tX((m2b(21))), m2tY((m2b(13))), "　凡　例", 8)
            RC = TextOut(hdc, m2tX((m2b(51))), m2tY((m2b(13))), "通気あり", 8)
            RC = TextOut(hdc, m2tX((m2b(86))), m2tY((m2b(13))), "通気なし", 8)
            RC = TextOut(hdc, m2tX((m2b(120))), m2tY((m2b(13))), "換気対象外エリア", 16)
            RC = TextOut(hdc, m2tX((m2b(162))), m2tY((m2b(13))), "ダクト立上り", 12)
            RC = TextOut(hdc, m2tX((m2b(198))), m2tY((m2b(13))), "ダクト立下り", 12)
            RC = SelectObject(hdc, hPenOld)
            RC = DeleteObject(Kanma)
        End If

        '図面名
        g = ""
        ' The name comes from the tblZumen row whose SeqNumber equals L_W.ZumenID. The loop keeps
        ' the last row read and appends a line break; with no match, g stays empty.
        gcmd.CommandText = "select * from tblZumen WHERE SeqNumber=" & L_W.ZumenID
        gdbRD = gcmd.ExecuteReader
        Do While (gdbRD.Read()) = True
            g = gdbRD.Item("ZumenName").ToString + vbNewLine
        Loop
        gdbRD.Close()

        ' An 8-unit font is used for the drawing name, and the same 8 is passed to GetTextWidth
        ' and GetTextHeight.
        fsize = 8
        Kanma = CreateFont(CInt(m2b(fsize) * L_W.Ratio), CInt(m2b(fsize) / 2 * L_W.Ratio), 0, 0, 0, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ ゴシック")
        hPenOld = SelectObject(hdc, Kanma)

        ' FW and FH are added to the text origin below to size the surrounding frame.
        FW = GetTextWidth(g, 8)
        FH = GetTextHeight(g, 8)
        ' Centres the name around x=390 at 4 units per byte, after subtracting 4 bytes, two of
        ' which are the appended line break. For example, a 10-byte name gives AnsiLenB(g)=12 and
        ' pos = 390 - (8*8)/2 = 358. An empty g gives pos = 406.
        pos = CShort(390 - ((AnsiLenB(g) - 4) * 8) / 2)
        KanmaedBosu = 260
        RC = TextOut(hdc, m2tX((m2b(pos))), m2tY((m2b(KanmaedBosu))), g, AnsiLenB(Trim(g)))

        RC = SelectObject(hdc, hPenOld)
        RC = DeleteObject(Kanma)

        Pen1 = CreatePen(PS_SOLID, 2, RGB(0, 0, 0))
        hPenOld = SelectObject(hdc, Pen1)

        ' In VB.NET every name in this Dim becomes Short, not just ye1.
        Dim xs1, ys1, xe1, ye1 As Short

        '方形
        xs1 = CShort(m2b(pos - 4))
        ' The 2-pixel frame starts 4 units left of and above the text origin, reaches FW to the
        ' right, and extends 4 units beyond FH downward.
        ys1 = CShort(m2b(KanmaedBosu - 4))
        xe1 = CShort(m2b(pos) + FW)
        ye1 = CShort(m2b(KanmaedBosu + 4) + FH)
        RC = MoveToEx(hdc, m2tX(xs1), m2tY(ys1), pt)
        RC = LineTo(hdc, m2tX(xe1), m2tY(ys1))
        RC = LineTo(hdc, m2tX(xe1), m2tY(ye1))
        RC = LineTo(hdc, m2tX(xs1), m2tY(ye1))
        RC = LineTo(hdc, m2tX(xs1), m2tY(ys1))

        'Pen3を選択する
        RC = SelectObject(hdc, hPenOld)

        'Pen3を削除する
        RC = DeleteObject(Pen1)

    End Sub


    ''' <summary>
    ''' Returns the company display name. It takes Kaisya_Code from the first tbl_FORM row, then
    ''' reads PlanName_0 of the matching tblKaisyaNew row in KaisyaDB.mdb under gIni.strUserFolder.
    ''' It returns an empty string when no row matches.
    ''' </summary>
    Function getKaisyaNameP() As String

        Dim rtnValue As String
        Dim KaisyaName_tbl As String = ""
        rtnValue = ""

        MstHead_Chk()

        DataHead_Chk()

        Dim Vbuf As String
        Vbuf = ""
        gcmd.CommandText = "SELECT * FROM tbl_FORM"
        gdbRD = gcmd.ExecuteReader
        If Not gdbRD.HasRows Then
        Else
            Do While (gdbRD.Read()) = True
                ' Only the first row counts; with an empty tbl_FORM, Vbuf stays empty and is still
                ' used as the lookup code.
                Vbuf = Trim(gdbRD.Item("Kaisya_Code").ToString)
                Exit Do
            Loop
        End If
        gdbRD.Close()


        With gcnMstKaisyaDatabase
            ' The shared gcnMstKaisyaDatabase connection is given a new connection string and
            ' opened on every call, and closed before returning, so it must not already be open
            ' when this runs.
            .ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gIni.strUserFolder & "\KaisyaDB.mdb"
            .Open()
        End With


        Dim gMstKaisyaCmd As New OleDb.OleDbCommand
        gMstKaisyaCmd.Connection = gcnMstKaisyaDatabase

        ' OLE DB fills the ? placeholder by position with Vbuf; the @Code name plays no part in
        ' matching.
        gMstKaisyaCmd.CommandText = "SELECT * FROM tblKaisyaNew WHERE Code = ? ORDER BY Code ASC; "
        gMstKaisyaCmd.Parameters.AddWithValue("@Code", Vbuf)
        gdbRD = gMstKaisyaCmd.ExecuteReader
        If Not gdbRD.HasRows Then
            KaisyaName_tbl = ""
        Else
            ' Only the first matching row is read, and RTrim drops trailing padding from the
            ' stored name.
            gdbRD.Read()
            KaisyaName_tbl = RTrim(gdbRD.Item("PlanName_0").ToString)

        End If
        gdbRD.Close()
        gcnMstKaisyaDatabase.Close()
        rtnValue = KaisyaName_tbl

        getKaisyaNameP = rtnValue
    End Function

    '--------------------------------------------------------------------
    '   図面下及右側の表を描く　1998.01.06
    '--------------------------------------------------------------------
    Public Sub DrawZumenTable1(ByRef hdc As Integer) 'ADD 1998.01.06

        ' Adds the management-number cell at the top right, two notice lines and the version text
        ' at the bottom, and, for plans numbered 50 and up, a symbol-scale cell to the left of the
        ' number cell. It draws over the same frame coordinates used by DrawZumenBackground1.
        Dim Pen1 As Integer
        Dim hPenOld As Integer
        Dim Kanma As Integer

        Dim pt As POINTAPI
        Dim RC As Integer
        Dim s As String

        ' The outlined cell runs from x=330 to 410 between y=10 and 18, split at x=352 into a
        ' label part and a value part.
        Pen1 = CreatePen(PS_SOLID, 1, RGB(0, 0, 0))
        hPenOld = SelectObject(hdc, Pen1)
        '区切線
        RC = MoveToEx(hdc, m2tX((m2b(330))), m2tY((m2b(10))), pt)
        RC = LineTo(hdc, m2tX((m2b(410))), m2tY((m2b(10))))

        RC = LineTo(hdc, m2tX((m2b(410))), m2tY((m2b(18))))

        RC = LineTo(hdc, m2tX((m2b(330))), m2tY((m2b(18))))

        RC = LineTo(hdc, m2tX((m2b(330))), m2tY((m2b(10))))

        RC = MoveToEx(hdc, m2tX((m2b(352))), m2tY((m2b(10))), pt)
        RC = LineTo(hdc, m2tX((m2b(352))), m2tY((m2b(18))))
        'Pen3を選択する
        RC = SelectObject(hdc, hPenOld)

        'Pen3を削除する
        RC = DeleteObject(Pen1)

        '
        Kanma = CreateFont(CInt(m2b(4) * L_W.Ratio), CInt(m2b(4) / 2 * L_W.Ratio), 0, 0, 0, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ ゴシック")
        hPenOld = SelectObject(hdc, Kanma)
        RC = TextOut(hdc, m2tX((m2b(331))), m2tY((m2b(12))), "管理番号", 8)
        ' Padding KanriNo with 20 spaces keeps the text at least as long as the fixed count of 20;
        ' longer numbers are cut at 20 bytes.
        RC = TextOut(hdc, m2tX((m2b(353))), m2tY((m2b(12))), Trim(L_W.KanriNo) & Space(20), 20)
        RC = SelectObject(hdc, hPenOld)
        RC = DeleteObject(Kanma)

        Kanma = CreateFont(CInt(m2b(3) * L_W.Ratio), CInt(m2b(3) / 2 * L_W.Ratio), 0, 0, 0, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ ゴシック")
        hPenOld = SelectObject(hdc, Kanma)

        s = "※本資料は貴社情報による参考資料です。"
        RC = TextOut(hdc, m2tX((m2b(21))), m2tY((m2b(292))), s, AnsiLenB(s))

        ' The version text shares y=289 with the smoke-alarm notice, starting at x=381.
        s = L_W.VerNo
        RC = TextOut(hdc, m2tX((m2b(381))), m2tY((m2b(289))), s, AnsiLenB(s))

        s = "※換気口等の空気吹出し口の設置にあたっては、住宅用防災警報器との関係にご注意ください。"
        RC = TextOut(hdc, m2tX((m2b(21))), m2tY((m2b(289))), s, AnsiLenB(s))

        RC = SelectObject(hdc, hPenOld)
        RC = DeleteObject(Kanma)
        ' Plans numbered below 50 get no symbol-scale cell.
        If L_W.PlanNo < 50 Then
        Else
            '
            Dim xxx As Short = 0
            Dim yyy As Short = 0
            Dim ZNo As Short = 0
            Dim blnFree As Boolean = False
            ZNo = L_W.ZumenID
            Dim ZukeiType As String
            ZukeiType = ""
            ' Only figures of the current drawing are read; ORDER BY ZumenID does not change the
            ' order because every row has the same ZumenID.
            gcmd.CommandText = "select * from tblZukeiD WHERE ZumenID=" & ZNo & " ORDER BY ZumenID"
            gdbRD = gcmd.ExecuteReader
            If Not gdbRD.HasRows Then
            Else
                ' Every figure except zktBezier and zktRatio must share one Scale_S. A zero or
                ' unparsable scale counts as 1. The first mismatch sets blnFree and stops the
                ' loop, which prints Free.
                Do While gdbRD.Read() = True
                    ZukeiType = Trim(gdbRD.Item("ZukeiType").ToString)
                    If ZukeiType = "zktBezier" OrElse ZukeiType = "zktRatio" Then
                    Else
                        s = gdbRD.Item("Scale_S").ToString
                        yyy = CIntSafty(s)
                        If yyy = 0 Then
                            yyy = 1
                        End If
                        If xxx = 0 Then
                            xxx = yyy
                        Else
                            If xxx = yyy Then
                            Else
                                blnFree = True
                                Exit Do
                            End If
                        End If
                    End If
                Loop
            End If
            gdbRD.Close()
            ' xxx stays 0 when the drawing has no figures or only zktBezier/zktRatio ones, and
            ' then no scale cell is drawn.
            If xxx = 0 Then
            Else
                ' The scale cell spans x=290 to 330 between y=10 and 18, sharing its right edge
                ' with the management-number cell.
                Pen1 = CreatePen(PS_SOLID, 1, RGB(0, 0, 0))
                hPenOld = SelectObject(hdc, Pen1)
                '区切線
                RC = MoveToEx(hdc, m2tX((m2b(290))), m2tY((m2b(10))), pt)
                RC = LineTo(hdc, m2tX((m2b(330))), m2tY((m2b(10))))

                RC = LineTo(hdc, m2tX((m2b(330))), m2tY((m2b(18))))

                RC = LineTo(hdc, m2tX((m2b(290))), m2tY((m2b(18))))


                RC = LineTo(hdc, m2tX((m2b(290))), m2tY((m2b(10))))
                'Pen3を選択する
                RC = SelectObject(hdc, hPenOld)

                'Pen3を削除する
                RC = DeleteObject(Pen1)
                '
                Kanma = CreateFont(CInt(m2b(3) * L_W.Ratio), CInt(m2b(3) / 2 * L_W.Ratio), 0, 0, 0, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ ゴシック")
                hPenOld = SelectObject(hdc, Kanma)
                Dim b As String = ""
                If blnFree Then
                    b = "シンボル描画倍率：Free"
                    RC = TextOut(hdc, m2tX((m2b(293))), m2tY((m2b(13))), b, 22)
                Else
                    ' The common scale is shown with full-width digits, so 2 gives "シンボル描画倍率：２倍".
                    ' With a one-digit scale this is 22 bytes, the same as the Free text and the
                    ' fixed count.
                    Dim strKanma As String = StrConv(CStr(xxx), VbStrConv.Wide, 0)
                    b = "シンボル描画倍率：" & strKanma & "倍"
                    RC = TextOut(hdc, m2tX((m2b(293))), m2tY((m2b(13))), b, 22)
                End If

                RC = SelectObject(hdc, hPenOld)
                RC = DeleteObject(Kanma)
            End If
        End If
    End Sub
End Module
