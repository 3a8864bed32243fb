' Draws the fixed sheet furniture of a plan drawing onto a GDI device context: the outer frame,
' the bottom title block, an optional legend row and a boxed drawing name. Each element follows
' the same cycle. A pen or font is created and selected into hdc while the previous object is
' kept, then drawing happens, then the previous object is restored and the new one deleted. Text
' comes from L_W, from tblBukken and tblZumen through the shared gcmd/gdbRD pair, and from the
' company database read by getKaisyaNameP. Every coordinate passes through m2b and then m2tX/m2tY
' before reaching GDI.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Module basZumen

''' <summary>
''' hdc must already be a valid device context. Every pen and font selected into it is put back
''' before the sub returns, so the caller's selection is left as it was.
''' </summary>
Public Sub DrawZumenBackground1(ByRef hdc As Integer)
    Dim mySeriF As Integer
    Dim objOldPen As Integer
    Dim Kukake As String
    Dim txtSakuzuHi As String
    Dim objFont As Integer
    Dim Xmod As Short
    Dim Ymod As Short
    Dim typPOINT1 As POINTAPI
    Dim xP, yP, xP2, K As Short
    Dim yP2 As Integer
    Dim X, Y, X2, Y3 As Short
    Dim Y2 As Integer
    Dim Txt As String
    Dim TxtKenmei() As String
    Dim KenmeiN As Short
    Dim strTmp As String
    Dim Zukei As Zukei
    Dim ToU As String
    Dim KaisyaName As String
    Dim strBukken As String

    '/// 上部缶
    objOldPen = CreatePen(PS_SOLID, 3, RGB(0, 0, 0))
    ' objOldPen actually holds the new pen, and mySeriF holds the object it replaced. That
    ' previous object is reselected before DeleteObject, because a pen must not be deleted while
    ' it is still selected into the context.
    mySeriF = SelectObject(hdc, objOldPen)
    ' This is the thick 3-pixel outer border, running from x 20 to 410 and from y 10 to 287.
    MoveToEx(hdc, m2tX(m2b(20)), m2tY(m2b(10)), typPOINT1)
    LineTo(hdc, m2tX(m2b(410)), m2tY(m2b(10)))
    LineTo(hdc, m2tX(m2b(410)), m2tY(m2b(287)))
    LineTo(hdc, m2tX(m2b(20)), m2tY(m2b(287)))
    LineTo(hdc, m2tX(m2b(20)), m2tY(m2b(10)))
    SelectObject(hdc, mySeriF)
    DeleteObject(objOldPen)

    '/// 件名　縮尺　作成日の罫線
    objOldPen = CreatePen(PS_SOLID, 1, RGB(0, 0, 0))
    mySeriF = SelectObject(hdc, objOldPen)
    MoveToEx(hdc, m2tX(m2b(20)), m2tY(m2b(277)), typPOINT1)
    LineTo(hdc, m2tX(m2b(410)), m2tY(m2b(277)))
    '/// 縦線　件名 - 縮尺の境界線
    MoveToEx(hdc, m2tX(m2b(110)), m2tY(m2b(277)), typPOINT1)
    LineTo(hdc, m2tX(m2b(110)), m2tY(m2b(287)))
    '/// 縦線　縮尺 - 作成日の境界線
    MoveToEx(hdc, m2tX(m2b(320)), m2tY(m2b(277)), typPOINT1)
    LineTo(hdc, m2tX(m2b(320)), m2tY(m2b(287)))
    '/// 縦線　作成日 - の境界線
    MoveToEx(hdc, m2tX(m2b(352)), m2tY(m2b(277)), typPOINT1)
    LineTo(hdc, m2tX(m2b(352)), m2tY(m2b(287)))
    SelectObject(hdc, mySeriF)
    DeleteObject(objOldPen)


    '/// 文字列　件名：
    objFont = CreateFont(m2b(6) * L_W.Ratio, m2b(6) / 2 * L_W.Ratio, 0, 0, 0, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ ゴシック")
    mySeriF = SelectObject(hdc, objFont)
    TextOut(hdc, m2tX(m2b(112)), m2tY(m2b(279)), "件名：", 6)

    Txt = ""
    '/// 文字列　タイトル（上部）
    If L_W.PlanNo < 80 Then
        Txt = "　　　換気プラン図"
    Else
        Select Case gintPlanTitle
            Case 0, 1
                Txt = "　　　換気プラン図"
            Case 2
                Txt = "　　　空調プラン図"
            Case 3
                Txt = "空調・換気プラン図"
            Case 4
                Txt = "　　　空質プラン図"
        End Select
    End If
    TextOut(hdc, m2tX(m2b(262)), m2tY(m2b(279)), Txt, 18)

    '/// 文字列　縮尺　Free
    TextOut(hdc, m2tX(m2b(322)), m2tY(m2b(279)), "縮尺 Free", 9)
    '/// 文字列　作成日
    TextOut(hdc, m2tX(m2b(354)), m2tY(m2b(279)), "作成日", 6)
    strBukken = ""
    strBukken = "※施工時には建築士と十分な最終確認を行ってください。"
    ' The byte length is used as the character count because TextOut here counts ANSI bytes, and
    ' each full-width character takes two.
    TextOut(hdc, m2tX(m2b(219)), m2tY(m2b(289)), strBukken, basCommon.AnsiLenB(strBukken))

    txtSakuzuHi = ""
    ' The project name is taken from L_W.Kenmei, but only when tblBukken returns at least one row;
    ' otherwise it stays empty.
    gcmd.CommandText = "select EditDate from tblBukken"
    gdbRD = gcmd.ExecuteReader
    Do While gdbRD.Read()
        txtSakuzuHi = L_W.Kenmei
        Exit Do
    Loop
    gdbRD.Close()

    Kukake = ""
    ToU = ""
    ' The creation-date cell shows today's date as 10 characters, not a stored edit date.
    ToU = Format(Now, "yyyy/MM/dd")
    TextOut(hdc, m2tX(m2b(375)), m2tY(m2b(279)), ToU, 10)
    SelectObject(hdc, mySeriF)
    DeleteObject(objFont)

    '/// 文字　件名
    txtSakuzuHi = RTrim(txtSakuzuHi) & Space(30)
    KenmeiN = basCommon.AnsiLenB(RTrim(txtSakuzuHi))
    ' A name of up to 40 bytes keeps the 6-unit font. For example, 20 full-width characters make
    ' 40 bytes and stay at size 6, while 21 make 42 bytes and drop to size 5, placed one unit
    ' lower.
    If KenmeiN <= 40 Then
        Y2 = 6
        yP2 = 279
    Else
        Y2 = 5
        yP2 = 280
    End If
    objFont = CreateFont(m2b(Y2) * L_W.Ratio, m2b(Y2) / 2 * L_W.Ratio, 0, 0, 0, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ ゴシック")
    mySeriF = SelectObject(hdc, objFont)
    TextOut(hdc, m2tX(m2b(130)), m2tY(m2b(yP2)), txtSakuzuHi, basCommon.AnsiLenB(Trim(txtSakuzuHi)))
    SelectObject(hdc, mySeriF)
    DeleteObject(objFont)

    '/// 文字　会社名
    KaisyaName = getKaisyaNameP
    KaisyaName = Trim(KaisyaName) & Space(30)
    KenmeiN = basCommon.AnsiLenB(Trim(KaisyaName))
    ' Longer company names get smaller fonts: size 6 up to 26 bytes, 5 up to 34, 4 up to 40, and 3
    ' beyond that.
    If KenmeiN <= 26 Then
        Y2 = 6
        yP2 = 279
    ElseIf KenmeiN <= 34 Then
        Y2 = 5
        yP2 = 280
    ElseIf KenmeiN <= 40 Then
        ' This branch leaves yP2 unchanged, so the text is placed at whatever position the
        ' project-name block chose (279 or 280).
        Y2 = 4
    Else
        Y2 = 3
        yP2 = 281
    End If
    objFont = CreateFont(m2b(Y2) * L_W.Ratio, m2b(Y2) / 2 * L_W.Ratio, 0, 0, 0, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ ゴシック")
    mySeriF = SelectObject(hdc, objFont)
    TextOut(hdc, m2tX(m2b(22)), m2tY(m2b(yP2)), KaisyaName, basCommon.AnsiLenB(Trim(KaisyaName)))
    SelectObject(hdc, mySeriF)
    DeleteObject(objFont)

    '/// 凡例
    If LayIni.Hanrei0 = 0 Then
        '/// 横線
        objOldPen = CreatePen(PS_SOLID, 1, RGB(0, 0, 0))
        ' The legend is drawn only when LayIni.Hanrei0 is 0. It is a header row from y 10 to 18,
        ' and the vertical lines at 37, 70, 103, 148, 184 and 220 split it into six cells.
        mySeriF = SelectObject(hdc, objOldPen)
        MoveToEx(hdc, m2tX(m2b(20)), m2tY(m2b(18)), typPOINT1)
        LineTo(hdc, m2tX(m2b(220)), m2tY(m2b(18)))

        '/// 縦線
        MoveToEx(hdc, m2tX(m2b(37)), m2tY(m2b(10)), typPOINT1)
        LineTo(hdc, m2tX(m2b(37)), m2tY(m2b(18)))
        MoveToEx(hdc, m2tX(m2b(70)), m2tY(m2b(10)), typPOINT1)
        LineTo(hdc, m2tX(m2b(70)), m2tY(m2b(18)))
        MoveToEx(hdc, m2tX(m2b(103)), m2tY(m2b(10)), typPOINT1)
        LineTo(hdc, m2tX(m2b(103)), m2tY(m2b(18)))
        MoveToEx(hdc, m2tX(m2b(148)), m2tY(m2b(10)), typPOINT1)
        LineTo(hdc, m2tX(m2b(148)), m2tY(m2b(18)))
        MoveToEx(hdc, m2tX(m2b(184)), m2tY(m2b(10)), typPOINT1)
        LineTo(hdc, m2tX(m2b(184)), m2tY(m2b(18)))
        MoveToEx(hdc, m2tX(m2b(220)), m2tY(m2b(10)), typPOINT1)
        LineTo(hdc, m2tX(m2b(220)), m2tY(m2b(18)))
        SelectObject(hdc, mySeriF)
        DeleteObject(objOldPen)

        '/// 四角
        Zukei = New Zukei
        ' Each sample symbol is a fresh Zukei with a type code, a position in lngValue1/lngValue2
        ' and sizes in lngValue5/lngValue6. The object is released right after Draw.
        Zukei.intType = 14
        Zukei.lngValue1 = 173
        Zukei.lngValue2 = 55
        Zukei.lngValue5 = m2b(4)
        Zukei.lngValue6 = 0
        Zukei.Draw(hdc)
        Zukei = Nothing

        Zukei = New Zukei
        Zukei.intType = 16
        Zukei.lngValue1 = 303
        Zukei.lngValue2 = 55
        Zukei.lngValue5 = m2b(4)
        Zukei.lngValue6 = 0
        Zukei.Draw(hdc)
        Zukei = Nothing

        '/// ダクト立上がり
        Zukei = New Zukei
        Zukei.intType = 24
        Zukei.lngValue1 = 421
        Zukei.lngValue2 = 55.125 - m2b(4) / 2
        Zukei.lngValue5 = m2b(4) * 2.5
        Zukei.lngValue6 = m2b(4) * 1.2
        Zukei.Draw(hdc)
        Zukei = Nothing

        'ダクト立下がり
        Zukei = New Zukei
        Zukei.intType = 34
        Zukei.lngValue1 = 608
        Zukei.lngValue2 = 55.125 + m2b(2) / 2
        Zukei.lngValue5 = m2b(4)
        Zukei.lngValue6 = 0
        Zukei.Draw(hdc)
        Zukei = Nothing

        '○
        Zukei = New Zukei
        Zukei.intType = 35
        Zukei.lngValue1 = 750
        Zukei.lngValue2 = 55
        Zukei.lngValue5 = m2b(4)
        Zukei.lngValue6 = 0
        Zukei.Draw(hdc)
        Zukei = Nothing

        '/// 凡例
        objFont = CreateFont(m2b(3) * L_W.Ratio, m2b(3) / 2 * L_W.Ratio, 0, 0, 0, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ ゴシック")
        mySeriF = SelectObject(hdc, objFont)
        ' The label x positions sit just inside the cells bounded by the vertical lines above, all
        ' on the y 13 baseline.
        TextOut(hdc, m2tX(m2b(21)), m2tY(m2b(13)), "　凡　例", 8)

        TextOut(hdc, m2tX(m2b(51)), m2tY(m2b(13)), "通気あり", 8)
        TextOut(hdc, m2tX(m2b(86)), m2tY(m2b(13)), "通気なし", 8)
        TextOut(hdc, m2tX(m2b(120)), m2tY(m2b(13)), "換気対象外エリア", 16)
        TextOut(hdc, m2tX(m2b(162)), m2tY(m2b(13)), "ダクト立上り", 12)
        TextOut(hdc, m2tX(m2b(198)), m2tY(m2b(13)), "ダクト立下り", 12)
        SelectObject(hdc, mySeriF)
        DeleteObject(objFont)
    End If

    '/// 図面名
    txtSakuzuHi = ""
    ' ZumenID is joined directly into the SQL text. If several rows match, the loop keeps the last
    ' name; if none match, the name stays empty.
    gcmd.CommandText = "select * from tblZumen WHERE SeqNumber=" & L_W.ZumenID
    gdbRD = gcmd.ExecuteReader
    Do While gdbRD.Read()
        txtSakuzuHi = CStr(gdbRD.Item("ZumenName").ToString) & Chr(13) & Chr(10)
    Loop
    gdbRD.Close()
    Y2 = 8
    objFont = CreateFont(m2b(Y2) * L_W.Ratio, m2b(Y2) / 2 * L_W.Ratio, 0, 0, 0, 0, 0, 0, 1, 0, 0, 0, 0, "ＭＳ ゴシック")
    mySeriF = SelectObject(hdc, objFont)
    K = GetTextWidth(txtSakuzuHi, 8)
    Y = GetTextHeight(txtSakuzuHi, 8)
    ' This roughly centres the name on x 390 at 4 units per byte. For example, 6 full-width
    ' characters plus CRLF give 14 bytes, so X = 390 - (10 * 8 / 2) = 350.
    X = 390 - ((basCommon.AnsiLenB(txtSakuzuHi) - 4) * 8 / 2)
    yP2 = 260
    TextOut(hdc, m2tX(m2b(X)), m2tY(m2b(yP2)), txtSakuzuHi, basCommon.AnsiLenB(Trim(txtSakuzuHi)))
    SelectObject(hdc, mySeriF)
    DeleteObject(objFont)
    objOldPen = CreatePen(PS_SOLID, 2, RGB(0, 0, 0))
    mySeriF = SelectObject(hdc, objOldPen)
    ' The 2-pixel box starts 4 units left of and above the text. Its far edges add the measured
    ' text width K and height Y to the m2b-converted start point.
    xP = CShort(m2b(X - 4))
    yP = CShort(m2b(yP2 - 4))
    X2 = CShort(m2b(X) + K)
    Y3 = CShort(m2b(yP2 + 4) + (Y))
    MoveToEx(hdc, m2tX(xP), m2tY(yP), typPOINT1)
    LineTo(hdc, m2tX(X2), m2tY(yP))
    LineTo(hdc, m2tX(X2), m2tY(Y3))
    LineTo(hdc, m2tX(xP), m2tY(Y3))
    LineTo(hdc, m2tX(xP), m2tY(yP))
    SelectObject(hdc, mySeriF)
    DeleteObject(objOldPen)
End Sub

''' <summary>
''' This returns the PlanName_0 of the company whose code is stored in the first tbl_FORM row, or an
''' empty string when either lookup finds nothing.
''' </summary>
Function getKaisyaNameP() As String
    Dim KaisyaName0 As String, KaisyaNew As String
    Dim cmdKaisya As OleDb.OleDbCommand

    KaisyaName0 = ""
    getKaisyaNameP = ""

    '会社名マスタ存在チェック
    MstHead_Chk()
    'マスタ読込
    DataHead_Chk()

    KaisyaNew = ""
    ' Only the first row's Kaisya_Code is used, trimmed. If the table has no rows, the empty code
    ' is used, which then normally matches no company.
    gcmd.CommandText = "SELECT * FROM tbl_FORM"
    gdbRD = gcmd.ExecuteReader
    If gdbRD.HasRows = False Then
    Else
        Do While gdbRD.Read
            KaisyaNew = Trim(gdbRD.Item("Kaisya_Code").ToString)
            Exit Do
        Loop
    End If
    gdbRD.Close()

    '##会社名取得
    With gcnMstKaisyaDatabase
        ' The connection is opened and closed within this call, so it must be closed on entry;
        ' setting ConnectionString or calling Open on an open OleDbConnection throws.
        .ConnectionString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & gIni.strUserFolder & "\KaisyaDB.mdb"
        .Open()
    End With

    cmdKaisya = New OleDb.OleDbCommand
    cmdKaisya.Connection = gcnMstKaisyaDatabase
    cmdKaisya.CommandText = "SELECT * FROM tblKaisyaNew WHERE Code = ? ORDER BY Code ASC; "
    ' Jet binds the positional ? placeholder by the order in which parameters are added, so the
    ' name "@Code" only labels the value.
    cmdKaisya.Parameters.AddWithValue("@Code", KaisyaNew)
    gdbRD = cmdKaisya.ExecuteReader
    If gdbRD.HasRows = False Then
        KaisyaName0 = ""
    Else
        gdbRD.Read()
        KaisyaName0 = RTrim(gdbRD.Item("PlanName_0").ToString)
    End If
    gdbRD.Close()

    gcnMstKaisyaDatabase.Close()

    ' Trailing spaces were removed from the name; the caller adds its own padding before measuring
    ' it.
    getKaisyaNameP = KaisyaName0

End Function

End Module
