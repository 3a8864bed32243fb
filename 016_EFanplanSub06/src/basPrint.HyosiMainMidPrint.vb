' Prints the cover sheet of an estimate into the worksheet. Hyosi_Main_Print clears tblHyousiCalc
' and sorts the item names in H_D into a slot table by floor. It counts the filled slots and, for
' each page, calls Hyosi_Top_Print, Hyosi_Mid_Print (first page only), Hyosi_Kiki_Print and
' Chg_Page between pages. Hyosi_Mid_Print reads tblBukken and tblMituSitei, then writes the
' addressee, company block, total, subject, delivery terms and nine remark lines, setting gXls_Col
' and gXls_Row before each PrintData call. The two methods share H_D, L_W, gdbRD, xlsSheet and
' module fields such as mstrSesyu and mstrKenmei.
Option Strict Off
Option Explicit On

Partial Module basPrint
	
	'===============================================================================
	'   Function    : Hyosi_Main_Print
	'
	'   Inp         :
	'
	'   Return      : True  = ページ切替に失敗した
	'                 False = 正常
	'
	'   Date        : 2004/03/05
	'===============================================================================
    Public Function Hyosi_Main_Print() As Boolean

        Dim intLoop As Short
        Dim intPageCnt As Short
        Dim intLineCnt As Short
        Dim intKiki_Line_Next As Short
        Dim intKikiMax As Short

        ' Slots 0 to 60: each floor uses an even slot and the odd slot after it (0 to 17), and
        ' items that match no floor take slots from 36 upward.
        Dim tblKiki(60) As String
        Dim intFloor As Short
        Dim strFloor As String
        Dim intFloorCHK As Short

        On Error GoTo ErrorHandler

        ' False means success; the result becomes True only when Chg_Page fails.
        Hyosi_Main_Print = False

        '見積項目計算ﾃｰﾌﾞﾙ ｸﾘｱー
        gcmdEst.CommandText = "DELETE * from tblHyousiCalc"
        gcmdEst.ExecuteNonQuery()

        '----------------------------------------------
        '機器の件数取得
        '----------------------------------------------
        intLineCnt = UBound(H_D.suryou)            ' 最大行セット
        ' Fourteen item lines fit on one page; this figure gives the page count and is passed to
        ' Hyosi_Kiki_Print.
        intKiki_Line_Next = 14
        ' Starting at 35 puts the first item that matches no floor in slot 36, clear of the floor
        ' slots.
        intKikiMax = 35

        For intLoop = 0 To 60
            tblKiki(intLoop) = ""
        Next intLoop
        For intLoop = 0 To UBound(H_D.suryou)
            ' The floor prefix is the text before the first space. InStr gives 0 when there is no
            ' space, so intFloor is -1. A leading space gives 0. Both cases fall back to
            ' AnsiLeftB. Example: "2F ..." gives InStr 3, intFloor 2, prefix "2F".
            intFloor = InStr(H_D.hinmei(intLoop), " ") - 1
            If intFloor > 0 Then
                strFloor = Mid$(H_D.hinmei(intLoop), 1, InStr(H_D.hinmei(intLoop), " ") - 1)
            Else
                strFloor = AnsiLeftB(H_D.hinmei(intLoop), 4)
            End If

            ' A match with Floor_n gives base slot (n-1)*2, so Floor_1 gives 0, Floor_3 gives 4
            ' and Floor_9 gives 16.
            If strFloor = L_W.Floor_1 Then
                intFloorCHK = 0
            ElseIf strFloor = L_W.Floor_2 Then
                intFloorCHK = 1 * 2
            ElseIf strFloor = L_W.Floor_3 Then
                intFloorCHK = 2 * 2
            ElseIf strFloor = L_W.Floor_4 Then
                intFloorCHK = 3 * 2
            ElseIf strFloor = L_W.Floor_5 Then
                intFloorCHK = 4 * 2
            ElseIf strFloor = L_W.Floor_6 Then
                intFloorCHK = 5 * 2
            ElseIf strFloor = L_W.Floor_7 Then
                intFloorCHK = 6 * 2
            ElseIf strFloor = L_W.Floor_8 Then
                intFloorCHK = 7 * 2
            ElseIf strFloor = L_W.Floor_9 Then
                intFloorCHK = 8 * 2
            Else
                ' Blank names, and "ダクト用部材" with a zero amount, are dropped with -1. Every other
                ' unmatched name takes the next slot from 36 up.
                If Trim(H_D.hinmei(intLoop)) <> "" Then
                    If Trim(H_D.hinmei(intLoop)) = "ダクト用部材" And H_D.Kingaku(intLoop) = 0 Then
                        intFloorCHK = -1
                    Else
                        intKikiMax = intKikiMax + 1
                        intFloorCHK = intKikiMax
                    End If
                Else
                    intFloorCHK = -1
                End If
            End If
            If intFloorCHK <> -1 Then
                ' A Plan of 500 writes the base slot, and so does an item that matches no floor,
                ' because only those items have a slot equal to intKikiMax. Other floor items go
                ' to base+1. For example, a Floor_2 item goes to slot 2 with Plan 500 and to slot
                ' 3 otherwise. A later item with the same slot overwrites the earlier one.
                If CIntSafty(H_D.Plan(intLoop)) = 500 Or intFloorCHK = intKikiMax Then
                    tblKiki(intFloorCHK) = H_D.hinmei(intLoop)
                Else
                    tblKiki(intFloorCHK + 1) = H_D.hinmei(intLoop)
                End If
            End If
        Next intLoop

        intPageCnt = 0
        ' The number of non-blank slots becomes the line count used for paging.
        For intLoop = 0 To intKikiMax
            If Trim(tblKiki(intLoop)) <> "" Then
                intPageCnt = intPageCnt + 1
            End If
        Next intLoop

        intLineCnt = intPageCnt

        ' Ceiling division: 28 lines give 2 pages, and 15 lines give Int(1.07)+1 = 2.
        If intLineCnt Mod intKiki_Line_Next = 0 Then
            intPageCnt = intLineCnt / intKiki_Line_Next
        Else
            intPageCnt = Int(intLineCnt / intKiki_Line_Next) + 1
        End If

        ' Both branches set one page, so the loop body runs once and the Chg_Page call is not
        ' reached.
        If gintPrnSw = 2 Then
            intPageCnt = 1
        Else
            '印刷は毎回１ページにする。
            intPageCnt = 1
        End If

        ' Reset before the page loop so the per-page routines start from zero on every run.
        mintNext_Cnt = 0

        mlngPatotal = 0 '累積金額クリア 2006/08/18 追加
        For intLoop = 0 To intPageCnt - 1

            '目次印刷
            Hyosi_Top_Print(intLoop)

            If intLoop = 0 Then
                ' 2ページ以降は見出しを表示しない
                Hyosi_Mid_Print()
            End If

            '機器名称部印刷
            Hyosi_Kiki_Print(intLoop, intPageCnt, intKiki_Line_Next, intLineCnt)

            ' In an Excel header, "&G" shows the picture set in LeftHeaderPicture, so the file
            ' name must be assigned first.
            If L_W.SankouOutLocal = 1 Then
                With xlsSheet.PageSetup
                    .LeftHeaderPicture.Filename = gIni.strPictFolder & "\reference_materials1.png"
                    .LeftHeader = "&G"
                End With
            End If

            ' A page break is inserted only between pages, never after the last one.
            If intLoop + 1 < intPageCnt Then
                ' If the page change fails, the function returns True and skips the remaining
                ' pages.
                If Not Chg_Page(0) Then
                    Hyosi_Main_Print = True
                    Exit Function
                End If
            End If
        Next intLoop

        On Error GoTo 0
        Exit Function

ErrorHandler:
        ' When ErrMsg returns True, execution resumes after the failing statement. Otherwise the
        ' function ends with its current result, which is False unless Chg_Page already failed.
        If ErrMsg(Err.Number, "Hyosi_Main_Print") Then
            Resume Next
        End If
        On Error GoTo 0

    End Function

    '===============================================================================
    '   Function    : Hyosi_Mid_Print
    '
    '   Inp         :
    '
    '   Return      :
    '
    '   Date        : 2004/03/06
    '===============================================================================
    Public Sub Hyosi_Mid_Print()

        Dim sendstrbuff2 As String  '2006/06/21

        Dim intBreadCnt As Short
        Dim intCaCnt As Double

        Dim fntSize As Single
        Dim intHako As Short
        Dim intHakoNen As Short
        Dim intHakoGatu As Short
        Dim intHakoHi As Short
        Dim intTeiCHK As Short
        Dim intKnmCHK As Short

        On Error GoTo ErrorHandler

        ' Cleared first so that an empty tblBukken leaves the subject blank and the delivery date
        ' at zero.
        mstrKenmei = ""
        mstrSesyu = ""
        H_D.nouyy = 0
        H_D.noumm = 0
        H_D.noudd = 0
        gcmd.CommandText = "SELECT * FROM tblBukken"
        gdbRD = gcmd.ExecuteReader

        If gdbRD.HasRows = False Then
        Else
            ' With several rows, the values of the last row read are the ones kept.
            Do While gdbRD.Read = True
                mstrKenmei = RTrim(gdbRD("Kenmei").ToString)
                mstrSesyu = Trim(gdbRD("Sesyu").ToString)
                H_D.nouyy = gdbRD("Nyy")
                H_D.noumm = gdbRD("Nmm")
                H_D.noudd = gdbRD("Ndd")
                If gIni.intEcoMode = 1 Then
                    If Trim(gdbRD("Siten").ToString) <> "" Then             '2016/02/07 
                        mstrSesyu = mstrSesyu & "  " & Trim(gdbRD("Siten").ToString)
                    End If
                    If Trim(gdbRD("Tantou").ToString) <> "" Then
                        mstrSesyu = mstrSesyu & "  " & Trim(gdbRD("Tantou").ToString)
                    End If
                End If
            Loop
        End If
        gdbRD.Close()

        ' The printed addressee is taken from mstrAite at index mintBuCntNow, replacing the value
        ' read from tblBukken. In eco mode, the branch and contact person are appended, each after
        ' two spaces.
        mstrSesyu = Trim(mstrAite(mintBuCntNow))
        If gIni.intEcoMode = 1 Then
            If Trim(mstrSiten(mintBuCntNow)) <> "" Then
                mstrSesyu = mstrSesyu & "  " & Trim(mstrSiten(mintBuCntNow))
            End If
            If Trim(mstrTan(mintBuCntNow)) <> "" Then
                mstrSesyu = mstrSesyu & "  " & Trim(mstrTan(mintBuCntNow))
            End If
        End If

        ' These defaults of 0 hold when tblMituSitei has no rows, and then both the addressee and
        ' the subject are printed.
        intHako = 0
        intHakoNen = 0
        intHakoGatu = 0
        intHakoHi = 0
        intTeiCHK = 0
        intKnmCHK = 0
        gcmd.CommandText = "select * from tblMituSitei"
        gdbRD = gcmd.ExecuteReader
        If Not gdbRD.HasRows Then
        Else
            Do While gdbRD.Read()
                intHako = gdbRD("HakoFlg")
                If gdbRD("HakoFlg") = 2 Then
                    intHakoNen = gdbRD("HakoYY")
                    intHakoGatu = gdbRD("HakoMM")
                    intHakoHi = gdbRD("HakoDD")
                End If
                intTeiCHK = gdbRD("TeisyutuFlg")
                intKnmCHK = gdbRD("KenmeiFlg")
            Loop
        End If
        gdbRD.Close()

        ' intCaCnt is the horizontal position passed to every PrintData call, and Pz.Y(n) gives
        ' the vertical position.
        intCaCnt = 14
        fntSize = 12

        '--- 2006/06/21
        Chg_Font(fntSize)

        ' With TeisyutuFlg 0 the addressee is printed. A name over 50 bytes by AnsiLenB switches
        ' to size 9 and is padded only to its own length; a shorter one is padded to 50, e.g. a
        ' 30-byte name plus 20 spaces. Any other flag prints padded blanks before "殿".
        If intTeiCHK = 0 Then
            If AnsiLenB(mstrSesyu) > 50 Then
                fntSize = 9
                Chg_Font(fntSize)
                sendstrbuff2 = lrm_string(2, AnsiLenB(mstrSesyu), " ", mstrSesyu) & "殿"
            Else
                sendstrbuff2 = lrm_string(2, 50, " ", mstrSesyu) & "殿"
            End If
        Else
            sendstrbuff2 = lrm_string(2, 50, " ", " ") & "殿"
        End If
        myFont = New Font("ＭＳ 明朝", 13, FontStyle.Underline)

        ' gXls_Col and gXls_Row pick the worksheet cell that PrintData writes to, so they must be
        ' set before each call.
        gXls_Col = 1 '2006/06/21
        gXls_Row = 7
        PrintData(intCaCnt, Pz.Y(9), sendstrbuff2) '2006/06/21

        fntSize = 13
        Chg_Font(fntSize)

        ' The company block is printed at size 9, and the size is then restored to 13.
        fntSize = 9
        Chg_Font(fntSize)
        '会社
        Kaisya_Print(11)
        fntSize = 13
        Chg_Font(fntSize)

        '２
        fntSize = 12
        Chg_Font(fntSize)
        sendstrbuff2 = "　　下記の通り御見積申し上げます"
        gXls_Col = 99 '2006/06/21
        PrintData(intCaCnt, Pz.Y(12), sendstrbuff2) '2006/06/21


        '３
        sendstrbuff2 = "　　何卒御検討の程御願い致します"
        gXls_Col = 99 '2006/06/21
        PrintData(intCaCnt, Pz.Y(13), sendstrbuff2) '2006/06/21


        '４
        fntSize = 20
        Chg_Font(fntSize)

        myFont = New Font("ＭＳ 明朝", 20, FontStyle.Bold Or FontStyle.Italic Or FontStyle.Underline)

        sendstrbuff2 = "　金　￥" & Trim(LRString(0, 13, " ", Format(H_D.goukei, "#,###,###,##0"))) & ".-"
        If gIni.intTaxFlg = 0 Then
            sendstrbuff2 = sendstrbuff2 & "（税込）"
        Else
            sendstrbuff2 = sendstrbuff2 & "（税抜）"
        End If

        gXls_Col = 1 '2006/06/21
        gXls_Row = 11
        PrintData(intCaCnt, Pz.Y(15), sendstrbuff2) '2006/06/21

        '5
        fntSize = 11
        Chg_Font(fntSize)
        sendstrbuff2 = "件　　　　名 ： "
        If intKnmCHK = 0 Then
            KanjiChk(mstrKenmei, 40, 2)
            sendstrbuff2 = sendstrbuff2 & RTrim(tblKanjiString(0))
            gXls_Col = 1 '2006/06/21
            gXls_Row = 14
            PrintData(intCaCnt, Pz.Y(18), sendstrbuff2) '2006/06/21

            If Trim(tblKanjiString(1)) <> "" Then
                sendstrbuff2 = "               " & Trim(tblKanjiString(1))
                gXls_Col = 1 '2006/06/21
                gXls_Row = 15
                PrintData(intCaCnt, Pz.Y(19), sendstrbuff2) '2006/06/21

            End If
        Else
            gXls_Col = 1 '2006/06/21
            gXls_Row = 14
            PrintData(intCaCnt, Pz.Y(18), sendstrbuff2) '2006/06/21
        End If

        '6
        If H_D.nouki_flg = 0 Then
            ' A nouki_flg of 0 prints the date read from tblBukken. A zero part formats to ""
            ' under "#" and is padded to blanks. Any other flag prints an empty date template.
            sendstrbuff2 = "納 入 期 日　： " & LRString(1, 4, " ", Format(H_D.nouyy, "####")) & "年"
            sendstrbuff2 = sendstrbuff2 & LRString(1, 2, " ", Format(H_D.noumm, "##")) & "月"
            sendstrbuff2 = sendstrbuff2 & LRString(1, 2, " ", Format(H_D.noudd, "##")) & "日"
        Else
            sendstrbuff2 = "納 入 期 日　： 　　　　年　　月　　日"
        End If

        gXls_Col = 1 '2006/06/21
        gXls_Row = 16
        PrintData(intCaCnt, Pz.Y(20), sendstrbuff2) '2006/06/21

        '7
        sendstrbuff2 = "納 入 場 所　： " & RTrim(H_D.nou_place1)
        gXls_Col = 1 '2006/06/21
        gXls_Row = 17
        PrintData(intCaCnt, Pz.Y(21), sendstrbuff2) '2006/06/21

        '8
        sendstrbuff2 = "　 　 　 　　　 " & RTrim(H_D.nou_place2)
        gXls_Col = 1 '2006/06/21
        gXls_Row = 18
        PrintData(intCaCnt, Pz.Y(22), sendstrbuff2) '2006/06/21

        '9
        sendstrbuff2 = "荷 造 運 賃　： " & RTrim(H_D.untin1)
        gXls_Col = 1 '2006/06/21
        gXls_Row = 19
        PrintData(intCaCnt, Pz.Y(23), sendstrbuff2) '2006/06/21

        '10
        sendstrbuff2 = "　 　 　 　　　 " & RTrim(H_D.untin2)
        gXls_Col = 1 '2006/06/21
        gXls_Row = 20
        PrintData(intCaCnt, Pz.Y(24), sendstrbuff2) '2006/06/21

        '11
        sendstrbuff2 = "見積有効期間 ： " & LRString(1, 3, " ", Format(H_D.yuko_days, "###")) & "日"
        gXls_Col = 1 '2006/06/21
        gXls_Row = 21
        PrintData(intCaCnt, Pz.Y(25), sendstrbuff2) '2006/06/21

        '12
        sendstrbuff2 = "見 積 条 件　： " & RTrim(H_D.jouken1)
        gXls_Col = 1 '2006/06/21
        gXls_Row = 22
        PrintData(intCaCnt, Pz.Y(26), sendstrbuff2) '2006/06/21

        '13
        sendstrbuff2 = "　 　 　 　　　 " & RTrim(H_D.jouken2)
        gXls_Col = 1 '2006/06/21
        gXls_Row = 23
        PrintData(intCaCnt, Pz.Y(27), sendstrbuff2) '2006/06/21

        '14
        sendstrbuff2 = "備　　　　考 ： "

        gXls_Col = 1 '2006/06/21
        gXls_Row = 24
        PrintData(intCaCnt, Pz.Y(29), sendstrbuff2) '2006/06/21

        ' The first remark line is replaced in H_D itself, so the new text stays for later use of
        ' H_D.bikou(0).
        If InStr(H_D.bikou(0), "消費税") > 0 Then
            '2014/05/01 備考の1行目に消費税が入っていたら消す
            H_D.bikou(0) = "価格には配送費、設置調整費、工事費、使用済み商品の引取などは含まれておりません。"
        End If

        Dim Ank_Col As String = ""  '文字の色
        Dim Ank_F As Short = 0 '文字のスタイル

        ' Nine remark lines go to rows 25 to 33 and positions Pz.Y(30) to Pz.Y(38). Unknown colour
        ' names print black. Style 1 is italic, 2 is bold, 3 is both, and 0 or any other value
        ' leaves the cell font unchanged.
        For intBreadCnt = 0 To 8
            sendstrbuff2 = "    " & RTrim(H_D.bikou(intBreadCnt))
            gXls_Col = 1 '2006/06/21
            gXls_Row = 25 + intBreadCnt

            Ank_Col = H_D.ColorCodeName(intBreadCnt)
            Select Case Ank_Col
                Case "Black"
                    xlsSheet.range("A" & gXls_Row).font.color = System.Drawing.Color.Black
                Case "Red"
                    xlsSheet.range("A" & gXls_Row).font.color = System.Drawing.Color.Red
                Case "Blue"
                    xlsSheet.range("A" & gXls_Row).font.color = System.Drawing.Color.Blue
                Case "Magenta"
                    xlsSheet.range("A" & gXls_Row).font.color = System.Drawing.Color.Magenta
                Case Else
                    xlsSheet.range("A" & gXls_Row).font.color = System.Drawing.Color.Black
            End Select

            Ank_F = H_D.Font_Style(intBreadCnt)
            Select Case Ank_F
                Case 0
                Case 1
                    xlsSheet.range("A" & gXls_Row).font.italic = True
                Case 2
                    xlsSheet.range("A" & gXls_Row).font.Bold = True
                Case 3
                    xlsSheet.range("A" & gXls_Row).font.italic = True
                    xlsSheet.range("A" & gXls_Row).font.Bold = True
            End Select

            PrintData(intCaCnt, Pz.Y(30 + intBreadCnt), sendstrbuff2)
        Next intBreadCnt

        On Error GoTo 0
        Exit Sub

ErrorHandler:
        ' Same pattern as Hyosi_Main_Print: resume after the failing statement only when ErrMsg
        ' returns True.
        If ErrMsg(Err.Number, "Hyosi_Mid_Print") Then
            Resume Next
        End If
        On Error GoTo 0

    End Sub

End Module
