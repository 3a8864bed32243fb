' Lays out one page of a quote's cover item table: headings, one line per filled slot with a name,
' a fixed quantity text and an amount, then remarks notes, subtotal, total, a frame, footnotes and
' optional message lines. Before each PrintData call it sets basExcel.gXls_Row and
' basExcel.gXls_Col, and the paper position comes from an x value and a line count passed through
' Pz.Y. The slot arrays are filled by mintFormPtn: either from the H_D arrays, grouped by floor
' name and plan, or from tblHyousiCalc after Sub06_PopulateTblHyousiCalcFromD_C1 fills it. Scans
' over the part, parts and duct tables then set the flags that add the on-site or open-price note
' and the range-hood note. State carries across calls: mlngPatotal adds each page's subtotal for
' the final total, and mintNext_Cnt receives the end value of the item loop's counter.
Partial Module basPrint

    ''' <summary>
    ''' intPcnt is the page index from 0 and intAll_page the page count; intLmax and intAll_line
    ''' feed the per-page line figures, and intLmax also fixes where the totals start. None of the
    ''' four parameters is assigned here, although all are ByRef. The caller must have set
    ''' mintFormPtn, gintPrnSw, mintNext_Cnt, mlngPatotal and the commands gcmd, gcmdEst and
    ''' gcmdMst, which are used here without setup.
    ''' </summary>
    Public Sub Hyosi_Kiki_Print(ByRef intPcnt As Short, ByRef intAll_page As Short, ByRef intLmax As Short, ByRef intAll_line As Short)
        ' Every runtime error first goes to ErrorHandler. Inside the duct-code reads, each On
        ' Error Resume Next is followed by On Error GoTo 0, so once any of those reads has run the
        ' method has no handler left and later errors go straight to the caller.
        On Error GoTo ErrorHandler

        Dim strPrint As String
        ' In VB.NET the As Single at the end applies to all five names, so every position is a
        ' Single.
        Dim iPosX1, iPosX2, iPosX3, iPosX4, iPosX5 As Single
        Dim intDataIP As Integer
        ' All three names are Short because the type at the end covers the whole list.
        Dim intPage, i, j As Short
        Dim stTotal As Integer
        Dim intTotal As Short
        Dim intAarrayCnt As Short
        Dim intMax_Col As Short
        ' Slots 0 to 60 pair a name with an amount, one printed line per slot; a slot prints only
        ' if it has a name or a nonzero amount.
        Dim strHyousiName(60) As String
        Dim lngHyousiKingaku(60) As Integer
        Dim aa As String
        Dim bb As String
        Dim intHyousi_Cnt As Short
        Dim intRowNo As Short
        Dim intStartRow As Short
        Dim intLineOffset As Short
        Dim intZLine As Short
        Dim iCod1 As Short
        Dim aj As Single

        Dim moji As Short
        Dim intNum As Short
        Dim strHon As String
        Dim ktype As Short
        Dim mifile As String
        Dim mimfile As Short
        Dim strBuzaiCode As String
        Dim intTaxSw As Short
        Dim iFileNo As Integer


        ' The font is set before the headings and set again after the frame, before the footnotes.
        Chg_Font(msngFont_HYOUSI)

        aj = 2.1

        iPosX1 = 18       '品名始まり
        iPosX2 = 75       '数量始まり
        iPosX3 = 92       '全角で　金額始まり
        iPosX4 = 128      '全角で　備考始まり

        strPrint = "　　　品　　　　　名　　　"
        ' Column 99 goes to the headings other than the amount heading and to the subtotal cells,
        ' while item lines use columns 1, 3, 4 and 5.
        basExcel.gXls_Col = 99
        Call PrintData(iPosX1, Pz.Y(40), strPrint)

        strPrint = " 数　量 "
        basExcel.gXls_Col = 99
        Call PrintData(iPosX2, Pz.Y(40), strPrint)

        ' The amount header follows gIni.intTaxFlg: 0 means tax-included, and any other value
        ' means tax-excluded.
        If gIni.intTaxFlg = 0 Then
            strPrint = "　金額（税込）　"
        Else
            strPrint = "　金額（税抜）　"
        End If
        ' Row 34 is the header row on the spreadsheet; the item rows start one row below, and the
        ' borders drawn at the end start here.
        basExcel.gXls_Col = 4
        basExcel.gXls_Row = 34
        Call PrintData(iPosX3, Pz.Y(40), strPrint)

        strPrint = "　　　　備　　　　考　　　　"
        basExcel.gXls_Col = 99
        ' Both branches set row 29 and the same shorter text. The longer text assigned just above
        ' never prints, and iPosX5 is measured from the shorter one.
        If gintPrnSw = 2 Then
            basExcel.gXls_Row = 29
            strPrint = "　　　　備　　　　考"
        Else
            basExcel.gXls_Row = 29
            strPrint = "　　　　備　　　　考"
        End If
        Call PrintData(iPosX4, Pz.Y(40), strPrint)

        ' The frame's right edge is 2.1 units per AnsiLenB unit of the remarks header plus 4; a
        ' result of 20 would give 128 + 2.1 * 24 = 178.4.
        iPosX5 = iPosX4 + (aj * (AnsiLenB(strPrint) + 4))

        ' Counts the lines already used by earlier pages. For example, intLmax 14 and intPcnt 2
        ' give 28; with intAll_line 35 the 7 lines left are not more than 14, so intPage becomes
        ' 7.
        intTotal = intLmax * intPcnt
        If intAll_line - intTotal > intLmax Then
            intPage = intLmax
        Else
            intPage = intAll_line - intTotal
        End If

        gintLineCnt = 42                       '04/09/06
        ' Page subtotal; only the amounts of slots that actually print are added to it.
        stTotal = 0
        ' Form pattern 1 increments this before each use, so other items take slots from 36
        ' upward. The table path resets it to 0.
        intMax_Col = 35                        '04/09/27

        ' Clears all 61 slots, 0 to 60, so slots from an earlier page do not carry over.
        For i = 0 To 60
            strHyousiName(i) = ""
            lngHyousiKingaku(i) = 0
        Next

        ' Form pattern 1 walks the H_D arrays from 0 to the upper bound of H_D.suryou, so hinmei,
        ' Plan and Kingaku must be at least that long.
        If mintFormPtn = 1 Then
            intAarrayCnt = UBound(H_D.suryou)
            For i = 0 To intAarrayCnt

                ' InStr is 1-based and returns 0 when no space is found, so moji > 0 only when a
                ' space follows at least one character. Otherwise the first four positions given
                ' by AnsiLeftB are used as the floor key.
                moji = InStr(H_D.hinmei(i), " ") - 1        '２項目目が存在するかどうか
                If moji > 0 Then                           '見える名称
                    ' Example: a name whose first space is at position 4 gives moji 3, and the
                    ' first three characters become the floor key compared below.
                    strHon = Mid(H_D.hinmei(i), 1, InStr(H_D.hinmei(i), " ") - 1)
                Else
                    strHon = AnsiLeftB(H_D.hinmei(i), 4)
                End If

                ' Floors 1 to 9 map to even slots 0 to 16. Rows with Plan 500 go to the even slot
                ' and all others to the odd slot after it, so each floor has at most two lines.
                ' Amounts add up per slot, and the last name read wins.
                If strHon = L_W.Floor_1 Then
                    intNum = 0
                ElseIf strHon = L_W.Floor_2 Then
                    intNum = 2
                ElseIf strHon = L_W.Floor_3 Then
                    intNum = 4
                ElseIf strHon = L_W.Floor_4 Then
                    intNum = 6
                ElseIf strHon = L_W.Floor_5 Then
                    intNum = 8
                ElseIf strHon = L_W.Floor_6 Then
                    intNum = 10
                ElseIf strHon = L_W.Floor_7 Then
                    intNum = 12
                ElseIf strHon = L_W.Floor_8 Then
                    intNum = 14
                ElseIf strHon = L_W.Floor_9 Then
                    intNum = 16
                Else
                    ' A row whose floor key matches no floor name is treated as a separate item
                    ' unless its name is blank after Trim; a blank name gets no slot.
                    If Trim(H_D.hinmei(i)) <> "" Then
                        ' A zero-priced duct-parts item gets no line.
                        If Trim(H_D.hinmei(i)) = "ダクト用部材" And H_D.Kingaku(i) = 0 Then        '02/01/05
                            intNum = -1
                        Else
                            ' Other named items take slots from 36 upward, one new slot per item;
                            ' slots 18 to 35 are never filled on this path.
                            If intMax_Col < 60 Then
                                ' Each new item advances intMax_Col by one. A Plan 500 row uses
                                ' the new value as intNum; other plans use the value before it, so
                                ' the intNum + 1 store below lands on the same new slot. Example:
                                ' the first such item raises intMax_Col from 35 to 36, and it is
                                ' stored in slot 36 whatever its plan.
                                intMax_Col = intMax_Col + 1
                                If CIntSafty(H_D.Plan(i)) = 500 Then
                                    intNum = intMax_Col
                                Else
                                    intNum = intMax_Col - 1
                                End If
                            Else
                                ' After slot 60 has been taken, every further unmatched item is
                                ' dropped.
                                intNum = -1
                            End If
                        End If
                    Else
                        intNum = -1
                    End If
                End If

                ' An intNum of -1 marks a row with no line. Floor rows that share a floor and plan
                ' add into one slot, so two rows of 1000 and 2000 on Floor_1 with Plan 500 give
                ' slot 0 an amount of 3000.
                If intNum >= 0 Then
                    If CIntSafty(H_D.Plan(i)) = 500 Then
                        strHyousiName(intNum) = H_D.hinmei(i)
                        lngHyousiKingaku(intNum) = lngHyousiKingaku(intNum) + H_D.Kingaku(i)
                    Else
                        strHyousiName(intNum + 1) = H_D.hinmei(i)
                        lngHyousiKingaku(intNum + 1) = lngHyousiKingaku(intNum + 1) + H_D.Kingaku(i)
                    End If
                End If
            Next i
        Else
            ' The other form pattern fills tblHyousiCalc first, and its rows are read back below.
            Sub06_PopulateTblHyousiCalcFromD_C1()

            ' tblHyousiCalc から取得
            Dim strNoArr(9) As String
            ' Indexes 0 to 8 hold the nine floor names, so FloorID 1 to 9 can pick one by FloorID
            ' minus 1. Index 9 is never assigned.
            strNoArr(0) = L_W.Floor_1
            strNoArr(1) = L_W.Floor_2
            strNoArr(2) = L_W.Floor_3
            strNoArr(3) = L_W.Floor_4
            strNoArr(4) = L_W.Floor_5
            strNoArr(5) = L_W.Floor_6
            strNoArr(6) = L_W.Floor_7
            strNoArr(7) = L_W.Floor_8
            strNoArr(8) = L_W.Floor_9

            ' These hold values from the current reader row. Every Case in the Select below
            ' assigns strTargetHinmei, so no name carries over from the row before.
            Dim strTargetHinmei As String = ""
            Dim lngKingaku As Integer
            Dim intEstimateFlg As Short = 0
            Dim intFloorID As Short = 0

            ' On this path slots are filled from 0 in read order, not by floor.
            intMax_Col = 0

            ' The ORDER BY sets the printed order, because slots are filled in read order. FloorID
            ' 1 to 9 come first, then FloorID 10, then the rest, each group sorted by FloorID and
            ' then EstimateFlg.
            gcmdEst.CommandText = "select * from tblHyousiCalc ORDER BY IIF(FloorID>=1 AND FloorID<=9, 0, IIF(FloorID=10, 1, 2)), FloorID, EstimateFlg"
            gdbRDEst = gcmdEst.ExecuteReader     'DataReaderオブジェクトを作成

            ' An empty table goes straight to Close and leaves intMax_Col at 0, so no item lines
            ' print.
            If gdbRDEst.HasRows = False Then
            Else
                'データを読み込む
                Do While gdbRDEst.Read()
                    'tblHyousiCalc からデータ取得
                    'EstimateFlg と FloorID を取得＆数値化＆保持
                    intEstimateFlg = CIntSafty(gdbRDEst("EstimateFlg").ToString())
                    intFloorID = CIntSafty(gdbRDEst("FloorID").ToString())
                    lngKingaku = CLngSafty(gdbRDEst("Kingaku").ToString())     '見積確定品出力では金額が0でもレコードは残っているので、ここで排除

                    ' Zero-amount rows are skipped before they take a slot, so they leave no gap
                    ' in the printed list.
                    If lngKingaku = 0 Then
                        Continue Do
                    Else
                        ' The Select tries the cases in order. Flags that no case names, such as 0
                        ' or 7, fall to Case Else and print Hinmei, or "その他" when it is blank.
                        Select Case intEstimateFlg
                            Case 1
                                ' FloorID 1 to 9 picks the floor name by index minus 1; for
                                ' example, FloorID 2 gives Floor_2 followed by the category text.
                                ' Other FloorIDs use Hinmei, or "その他" when it is blank.
                                If intFloorID >= 1 And intFloorID <= 9 Then
                                    strTargetHinmei = strNoArr(intFloorID - 1) & " 気調システム"
                                Else
                                    strTargetHinmei = Trim(gdbRDEst("Hinmei").ToString)
                                    If strTargetHinmei = "" Then
                                        strTargetHinmei = "その他"
                                    End If
                                End If
                            ' Flags 2 to 6 follow the Case 1 rule, each with its own category text
                            ' after the floor name.
                            Case 2
                                If intFloorID >= 1 And intFloorID <= 9 Then
                                    strTargetHinmei = strNoArr(intFloorID - 1) & " 換気設備機器"
                                Else
                                    strTargetHinmei = Trim(gdbRDEst("Hinmei").ToString)
                                    If strTargetHinmei = "" Then
                                        strTargetHinmei = "その他"
                                    End If
                                End If
                            Case 3
                                If intFloorID >= 1 And intFloorID <= 9 Then
                                    strTargetHinmei = strNoArr(intFloorID - 1) & " 換気設備部材"
                                Else
                                    strTargetHinmei = Trim(gdbRDEst("Hinmei").ToString)
                                    If strTargetHinmei = "" Then
                                        strTargetHinmei = "その他"
                                    End If
                                End If
                            Case 4
                                If intFloorID >= 1 And intFloorID <= 9 Then
                                    strTargetHinmei = strNoArr(intFloorID - 1) & " 全館空調システム"
                                Else
                                    strTargetHinmei = Trim(gdbRDEst("Hinmei").ToString)
                                    If strTargetHinmei = "" Then
                                        strTargetHinmei = "その他"
                                    End If
                                End If
                            Case 5
                                If intFloorID >= 1 And intFloorID <= 9 Then
                                    strTargetHinmei = strNoArr(intFloorID - 1) & " 循環機器"
                                Else
                                    strTargetHinmei = Trim(gdbRDEst("Hinmei").ToString)
                                    If strTargetHinmei = "" Then
                                        strTargetHinmei = "その他"
                                    End If
                                End If
                            Case 6
                                If intFloorID >= 1 And intFloorID <= 9 Then
                                    strTargetHinmei = strNoArr(intFloorID - 1) & " 空調設備機器"
                                Else
                                    strTargetHinmei = Trim(gdbRDEst("Hinmei").ToString)
                                    If strTargetHinmei = "" Then
                                        strTargetHinmei = "その他"
                                    End If
                                End If
                            ' Flags 600 to 799 always print a fixed label, whatever Hinmei holds.
                            Case 600 To 699
                                strTargetHinmei = Trim(gdbRDEst("Hinmei").ToString)
                                strTargetHinmei = "追加部材"
                            Case 700 To 799
                                strTargetHinmei = Trim(gdbRDEst("Hinmei").ToString)
                                strTargetHinmei = "追加部材(空調)"
                            ' Duct-part rows keep their Hinmei. When it is blank, flag 310 gives
                            ' the plain duct-parts label and 311 gives the label ending in (空調).
                            Case 310, 311
                                strTargetHinmei = Trim(gdbRDEst("Hinmei").ToString)
                                If strTargetHinmei = "" Then
                                    If intEstimateFlg = 310 Then
                                        strTargetHinmei = "ダクト用部材"
                                    Else
                                        strTargetHinmei = "ダクト用部材(空調)"
                                    End If
                                End If
                            ' Flags 400 to 499 fall back to "その他部材" instead of the "その他" used
                            ' elsewhere.
                            Case 400 To 499
                                strTargetHinmei = Trim(gdbRDEst("Hinmei").ToString)
                                If strTargetHinmei = "" Then
                                    strTargetHinmei = "その他部材"
                                End If
                            Case Else
                                strTargetHinmei = Trim(gdbRDEst("Hinmei").ToString)
                                If strTargetHinmei = "" Then
                                    strTargetHinmei = "その他"
                                End If
                        End Select
                    End If

                    ' Rows past slot 60 are dropped, but the loop keeps reading so the reader is
                    ' drained before Close.
                    If intMax_Col > 60 Then
                        Continue Do
                    End If

                    ' intMax_Col is the slot written now, and after the increment it points at the
                    ' next free slot. For example, after three kept rows it is 3.
                    strHyousiName(intMax_Col) = strTargetHinmei
                    ' Each row gets its own line with its own amount; rows with the same name are
                    ' not merged here.
                    lngHyousiKingaku(intMax_Col) = CLngSafty(gdbRDEst("Kingaku").ToString)
                    intMax_Col = intMax_Col + 1
                Loop
            End If
            ' Closed only on this path; form pattern 1 never opens gdbRDEst.
            gdbRDEst.Close()
        End If

        ' The item loop below uses intHyousi_Cnt as its counter, so the value stored back into
        ' mintNext_Cnt after the notes is one past the last slot scanned. Slots 0 to 36 leave 37,
        ' and with no table rows it stays 0.
        intHyousi_Cnt = mintNext_Cnt
        ' intRowNo counts printed item lines only. It later picks the subtotal and total rows, and
        ' when it is above 11 it moves the message lines lower.
        intRowNo = 0
        ' Items start at spreadsheet row 35, below header row 34.
        intStartRow = 35                       '04/09/27

        '05/08/19
        j = 0
        ' Sets the last slot to print. Form pattern 1 can write to intNum + 1 past intMax_Col, so
        ' it reads one slot further. The table path leaves intMax_Col as the next free slot, so
        ' three rows read give slots 0 to 2. No rows gives -1, and the loop is skipped. Both are
        ' capped at 60, the array bound.
        If mintFormPtn = 1 Then
            i = intMax_Col + 1
            If i > 60 Then
                i = 60
            End If
        Else
            i = intMax_Col - 1
            If i > 60 Then
                i = 60
            End If
        End If

        If gintPrnSw = 2 Then
            '03/04/30
        Else


        End If

        ' Saves the paper line and spreadsheet row of the first item, so the remarks notes line up
        ' beside the items instead of below them.
        intLineOffset = gintLineCnt       '04/09/06
        intZLine = intRowNo               '04/09/06

        ' Slots with a blank name and a zero amount are skipped. intRowNo counts only printed
        ' lines, so spreadsheet rows stay contiguous.
        For intHyousi_Cnt = j To i
            basExcel.gXls_Row = intStartRow + intRowNo
            If Trim(strHyousiName(intHyousi_Cnt)) = "" And lngHyousiKingaku(intHyousi_Cnt) = 0 Then       '03/11/14
                '特になにもしない
            Else
                ''''品名
                If L_W.PlanNo = 55 Then
                    ' Only when L_W.PlanNo is 55 is the name cut before the first full-width
                    ' bracket, or before the first ASCII one if there is no full-width bracket.
                    ' For example, "ABC（D）" prints as "ABC", and a name that begins with a bracket
                    ' prints as an empty string.
                    iCod1 = InStr(strHyousiName(intHyousi_Cnt), "（")
                    If iCod1 = 0 Then
                        iCod1 = InStr(strHyousiName(intHyousi_Cnt), "(")     '01/03/02
                    End If
                Else
                    iCod1 = 0
                End If
                If iCod1 > 0 Then
                    strPrint = Left(strHyousiName(intHyousi_Cnt), iCod1 - 1)
                Else
                    strPrint = strHyousiName(intHyousi_Cnt)
                End If
                basExcel.gXls_Col = 1

                basExcel.gXls_Row = intStartRow + intRowNo        '04/09/06
                Call PrintData(iPosX1, Pz.Y(gintLineCnt), strPrint)

                ' Every item line prints the same quantity text, whatever quantity the source row
                ' held.
                strPrint = " 一式"                        '03/11/14
                basExcel.gXls_Col = 3
                Call PrintData(iPosX2, Pz.Y(gintLineCnt), strPrint)

                '''金額
                intDataIP = lngHyousiKingaku(intHyousi_Cnt)               '03/11/14
                ' A zero amount prints as a blank but still adds 0 to the subtotal.
                If intDataIP = 0 Then
                    strPrint = " "
                Else
                    ' The format adds thousands separators; for example, 1234567 becomes
                    ' "1,234,567".
                    strPrint = LRString(1, 15, " ", Format(intDataIP, "#,###,###,##0"))
                End If
                basExcel.gXls_Col = 4
                Call PrintData(iPosX3, Pz.Y(gintLineCnt), strPrint)
                ' The subtotal adds the same intDataIP used for the printed text, so the printed
                ' amounts and stTotal always agree.
                stTotal = stTotal + intDataIP                   '03/11/14

                ''''備考
                strPrint = " "
                ' Column 5 gets a blank on each item row. The notes written later use the same
                ' column, starting from the first item's row.
                basExcel.gXls_Col = 5
                Call PrintData(iPosX4, Pz.Y(gintLineCnt), strPrint)

                ' The paper line and the spreadsheet row advance together, and only for printed
                ' slots.
                gintLineCnt = gintLineCnt + 1
                intRowNo = intRowNo + 1
                If intRowNo > 13 Then                                        '04/09/06
                End If
            End If

        Next

        '定型文を追加
        strPrint = "　設置工事に関しては、工"
        ' The two installation-note lines always print, starting at the first item's row and paper
        ' line. intZLine and intLineOffset then step by one per line, so any later notes continue
        ' directly below them.
        basExcel.gXls_Row = intStartRow + intZLine
        basExcel.gXls_Col = 5
        Call PrintData(iPosX4, Pz.Y(intLineOffset), strPrint)
        intLineOffset = intLineOffset + 1
        intZLine = intZLine + 1

        strPrint = "　事説明書でご確認ください。"
        basExcel.gXls_Row = intStartRow + intZLine
        basExcel.gXls_Col = 5
        Call PrintData(iPosX4, Pz.Y(intLineOffset), strPrint)
        intLineOffset = intLineOffset + 1
        intZLine = intZLine + 1


        ' mimfile turns on the on-site or open-price note and hishu the range-hood note. hishu is
        ' first reused inside the part-number loop for the duct test, then reset to 0 before the
        ' range-hood scan, so only that scan decides its final value.
        mifile = ""
        Dim strFhinban As String = ""
        strBuzaiCode = ""
        Dim kflg_n As Integer = 0
        Dim hishu As Short = 0
        Dim strHhinban As String = ""
        Dim hinsw As Short = 0
        mimfile = 0

        'ビルトイン部材で見積のない物(見積欄が未記入、または数字が入ってない)があればメッセージ表示する
        If L_W.PlanNo < 50 Then                                                   '01/06/07
            ' Plan numbers below 50 scan tblHinban, then tblBuzai, then tblHinban again. Other
            ' plans scan tblHinbanK, tblBuzaiK, tblBuzaiD and tblHinbanK again.
            gcmd.CommandText = "select * from tblHinban order by RoomID"       'OleDbCommandオブジェクトを作成
            gdbRD = gcmd.ExecuteReader     'DataReaderオブジェクトを作成
            If gdbRD.HasRows = False Then
            End If
            'データを読み込む    7/31
            Do While gdbRD.Read()     'データレコードを読み込む
                ' Two copies of the part number are kept. strFhinban is reused later for each duct
                ' code tested, while strHhinban keeps the row's own number for GetKikiFlg_N.
                strFhinban = Trim(gdbRD("Hinban").ToString)
                strHhinban = Trim(gdbRD("Hinban").ToString)                       '05/04/12
                mifile = getSeparately(strFhinban)
                hinsw = GetNoEstimate(strFhinban)                                 '05/04/21
                ' mimfile becomes 1 at the first part number for which getSeparately returns text
                ' and GetNoEstimate returns 0. That flag adds the on-site or open-price note
                ' below.
                If hinsw = 0 Then
                    ' Leaving the loop at the first match skips the duct tests for this row and
                    ' for every later row.
                    If mifile <> "" Then
                        mimfile = 1
                        Exit Do
                    End If
                End If
                ' mimfile is still 0 on every pass that reaches this test, because each place that
                ' sets it to 1 also leaves the loop.
                If mimfile = 0 Then
                    'ダクト部材
                    strBuzaiCode = ""
                    ' kflg_n feeds the tblKikiFlg query and the IsSizen_Ten, IsPaipe_All,
                    ' GetKikiType and IsKityou_Ten tests below.
                    kflg_n = GetKikiFlg_N(strHhinban)                                   '01/07/03
                    '01/07/03
                    gcmdMst.CommandText = "select * from tblKikiFlg WHERE KikiFlg_N=" & kflg_n & " order by KikiFlg_N"       'OleDbCommandオブジェクトを作成
                    gdbRDMst = gcmdMst.ExecuteReader     'DataReaderオブジェクトを作成
                    If gdbRDMst.HasRows = False Then
                        ' Jumps to the label so the reader is closed even when no row matches.
                        GoTo GC35
                    End If
                    'データを読み込む    7/31
                    Do While gdbRDMst.Read()     'データレコードを読み込む
                        strBuzaiCode = Trim(gdbRDMst("DuctCode").ToString)
                        Exit Do
                    Loop
GC35:
                    gdbRDMst.Close()

                    '01/07/02
                    hishu = 0
                    ' A DuctSw2 of 1 or 2 sets hishu to that value, and any other number leaves it
                    ' 0. An empty or non-numeric field makes CDbl raise an error.
                    If CDbl(gdbRD("DuctSw2").ToString) = 1 Then
                        hishu = 1
                    ElseIf CDbl(gdbRD("DuctSw2").ToString) = 2 Then
                        hishu = 2
                    End If

                    ' When IsSizen_Ten returns 1, hishu becomes 1 whatever DuctSw2 held.
                    ' Otherwise, when IsPaipe_All returns 1 and DuctSw2 gave 1, the code becomes
                    ' Z0 before the duct tables are read.
                    If IsSizen_Ten(kflg_n) = 1 Then
                        hishu = 1
                    Else
                        If IsPaipe_All(kflg_n) = 1 Then
                            If hishu = 1 Then
                                strBuzaiCode = "Z0"
                            End If
                        Else

                        End If
                    End If

                    ' Only KikiType 1 rows take the type rules. Types 5, 51, 6, 8 and 10 always
                    ' need the check, type 13 only when IsKityou_Ten returns 1, and 7, 9, 11 and
                    ' 12 keep the earlier value.
                    If CDbl(gdbRD("KikiType").ToString) = 1 Then
                        '04/09/03
                        ktype = GetKikiType(kflg_n)
                        Select Case ktype
                            Case 5, 51
                                hishu = 1
                            Case 6
                                hishu = 1
                            Case 8
                                hishu = 1
                            Case 10
                                hishu = 1
                            Case 13
                                If IsKityou_Ten(kflg_n) = 1 Then
                                    hishu = 1
                                End If
                            Case 7
                            Case 9
                            Case 11
                            Case 12
                        End Select
                    End If

                    ' Reads only the first tblDuctPipe row. The first code replaces strBuzaiCode,
                    ' or clears it when not listed. The second code is appended after a comma
                    ' unless it equals the code already present.
                    If hishu = 1 Or hishu = 2 Then
                        'パイブがある機種でも外側取付けで使わない場合もある
                        '101004 追加
                        Dim strDuctCode As String = ""
                        Dim strTempSyu As String = ""
                        Dim strDefDuctCode As String = ""

                        ' A command of its own on gcnDatabase is created here, so gcmd, whose
                        ' reader gdbRD is still open over tblHinban, is left alone.
                        Dim swDuctCode As OleDb.OleDbCommand
                        Dim sdrDuctCode As OleDb.OleDbDataReader

                        swDuctCode = New OleDb.OleDbCommand    'OleDbCommandオブジェクトを作成
                        swDuctCode.Connection = gcnDatabase

                        ' The current tblHinban row's RoomID, RoomIDSub and KikiType select the
                        ' matching tblDuctPipe rows.
                        swDuctCode.CommandText = "SELECT * " & _
                                             "FROM tblDuctPipe " & _
                                             "WHERE RoomID=" & CIntSafty(gdbRD("RoomID").ToString()) & _
                                             " AND RoomIDSub = " & CIntSafty(gdbRD("RoomIDSub").ToString()) & _
                                             " AND KikiType = " & CIntSafty(gdbRD("KikiType").ToString)

                        sdrDuctCode = swDuctCode.ExecuteReader

                        If sdrDuctCode.HasRows = False Then
                        Else
                            Do While sdrDuctCode.Read()
                                '1つ目のダクトコード
                                On Error Resume Next
                                strDuctCode = sdrDuctCode("DuctCode").ToString
                                On Error GoTo 0

                                ' An empty code is worked out from the joint name in Syu by
                                ' GetDuctCodeNon.
                                If strDuctCode = "" Then
                                    'ジョイント名から判定
                                    strTempSyu = sdrDuctCode("Syu").ToString
                                    strDuctCode = GetDuctCodeNon(strTempSyu)
                                End If

                                ' Only codes in this fixed list are kept. Anything else, an empty
                                ' result included, clears strBuzaiCode and so discards the
                                ' tblKikiFlg or Z0 code set above.
                                Select Case strDuctCode
                                    Case "X0", "Y0", "Z0", "X1", "Y1", "Y2", "Y3", _
                                            "W0", "W1", "W2", "W3", "W4", "W5", "W6", "W7", "W8", "W9", "W10", "W11", "W12", "W13", "W14", "W15", _
                                            "X2", "X3", "X4", "X5", "X6", "X7", "X8", "X9", "X10", "X11", "X12", "X13", "X14", "X15", _
                                            "Z1", "Z2", "Z3", "Z4", "Z5", "Z6", "Z7", "Z8", "Z9", "Z10", "Z11", "Z12", "Z13", "Z14", "Z15", _
                                            "W16", "W17", "W18", "W19", "W20", "W21", "W22", "W23", "W24", "W25", "W26", "W27", "W28", "W29", "W30", _
                                            "X16", "X17", "X18", "X19", "X20", "X21", "X22", "X23", "X24", "X25", "X26", "X27", "X28", "X29", "X30", _
                                            "Z16", "Z17", "Z18", "Z19", "Z20", "Z21", "Z22", "Z23", "Z24", "Z25", "Z26", "Z27", "Z28", "Z29", "Z30", _
                                            "A0", "A1"
                                        strBuzaiCode = strDuctCode
                                    Case Else
                                        strBuzaiCode = ""
                                End Select

                                '2つ目のダクトコード
                                On Error Resume Next
                                strDuctCode = sdrDuctCode("DuctCode_1").ToString
                                On Error GoTo 0

                                If strDuctCode = "" Then
                                    'ジョイント名から判定
                                    strTempSyu = sdrDuctCode("Syu_1").ToString
                                    strDuctCode = GetDuctCodeNon(strTempSyu)
                                End If

                                ' The second code is checked against the same list, but there is
                                ' no Case Else, so an unlisted code leaves strBuzaiCode as it is.
                                ' A listed code equal to the first is not repeated; otherwise it
                                ' is appended, so X1 then Z0 gives "X1,Z0" and X1 then X1 gives
                                ' "X1".
                                Select Case strDuctCode
                                    Case "X0", "Y0", "Z0", "X1", "Y1", "Y2", "Y3", _
                                            "W0", "W1", "W2", "W3", "W4", "W5", "W6", "W7", "W8", "W9", "W10", "W11", "W12", "W13", "W14", "W15", _
                                            "X2", "X3", "X4", "X5", "X6", "X7", "X8", "X9", "X10", "X11", "X12", "X13", "X14", "X15", _
                                            "Z1", "Z2", "Z3", "Z4", "Z5", "Z6", "Z7", "Z8", "Z9", "Z10", "Z11", "Z12", "Z13", "Z14", "Z15", _
                                            "W16", "W17", "W18", "W19", "W20", "W21", "W22", "W23", "W24", "W25", "W26", "W27", "W28", "W29", "W30", _
                                            "X16", "X17", "X18", "X19", "X20", "X21", "X22", "X23", "X24", "X25", "X26", "X27", "X28", "X29", "X30", _
                                            "Z16", "Z17", "Z18", "Z19", "Z20", "Z21", "Z22", "Z23", "Z24", "Z25", "Z26", "Z27", "Z28", "Z29", "Z30", _
                                            "A0", "A1"
                                        If strBuzaiCode <> "" And strBuzaiCode = strDuctCode Then
                                        Else
                                            If strBuzaiCode <> "" Then strBuzaiCode = strBuzaiCode & ","
                                            strBuzaiCode = strBuzaiCode & strDuctCode
                                        End If
                                End Select
                                Exit Do
                            Loop
                        End If
                        sdrDuctCode.Close()

                        '123の見積もりにダクト部材マルチがあると入らない対策で追記 101101

                        strDefDuctCode = ""
                        ' A tblDuctPipeMulti row replaces the code list from tblDuctPipe
                        ' completely. The order is DuctCode_2, then DuctCode_0, then DuctCode_1
                        ' only when GrilleCnt is not 1; for example X1, Z0 and W3 give "X1,Z0,W3".
                        ' No duplicate test is made here. A row with no listed code clears the
                        ' list; with no row at all, the tblDuctPipe result stays.
                        swDuctCode.CommandText = "SELECT * " & _
                                             "FROM tblDuctPipeMulti " & _
                                             "WHERE RoomID=" & CIntSafty(gdbRD("RoomID").ToString()) & _
                                             " AND RoomIDSub = " & CIntSafty(gdbRD("RoomIDSub").ToString()) & _
                                             " AND KikiType = " & CIntSafty(gdbRD("KikiType").ToString)

                        sdrDuctCode = swDuctCode.ExecuteReader

                        If sdrDuctCode.HasRows = False Then
                        Else
                            Do While sdrDuctCode.Read()
                                '1つ目のダクトコード
                                strDuctCode = ""
                                On Error Resume Next
                                strDuctCode = sdrDuctCode("DuctCode_2").ToString
                                On Error GoTo 0

                                If strDuctCode = "" Then
                                    'ジョイント名から判定
                                    strTempSyu = sdrDuctCode("Syu_2").ToString
                                    strDuctCode = GetDuctCodeNon(strTempSyu)
                                End If

                                Select Case strDuctCode
                                    Case "X0", "Y0", "Z0", "X1", "Y1", "Y2", "Y3", _
                                            "W0", "W1", "W2", "W3", "W4", "W5", "W6", "W7", "W8", "W9", "W10", "W11", "W12", "W13", "W14", "W15", _
                                            "X2", "X3", "X4", "X5", "X6", "X7", "X8", "X9", "X10", "X11", "X12", "X13", "X14", "X15", _
                                            "Z1", "Z2", "Z3", "Z4", "Z5", "Z6", "Z7", "Z8", "Z9", "Z10", "Z11", "Z12", "Z13", "Z14", "Z15", _
                                            "W16", "W17", "W18", "W19", "W20", "W21", "W22", "W23", "W24", "W25", "W26", "W27", "W28", "W29", "W30", _
                                            "X16", "X17", "X18", "X19", "X20", "X21", "X22", "X23", "X24", "X25", "X26", "X27", "X28", "X29", "X30", _
                                            "Z16", "Z17", "Z18", "Z19", "Z20", "Z21", "Z22", "Z23", "Z24", "Z25", "Z26", "Z27", "Z28", "Z29", "Z30", _
                                            "A0", "A1"
                                        ' The first listed code starts the list; an unlisted one
                                        ' leaves it empty.
                                        strDefDuctCode = strDuctCode
                                End Select

                                '2つ目のダクトコード
                                On Error Resume Next
                                strDuctCode = sdrDuctCode("DuctCode_0").ToString
                                On Error GoTo 0

                                If strDuctCode = "" Then
                                    'ジョイント名から判定
                                    strTempSyu = sdrDuctCode("Syu_0").ToString
                                    strDuctCode = GetDuctCodeNon(strTempSyu)
                                End If

                                Select Case strDuctCode
                                    Case "X0", "Y0", "Z0", "X1", "Y1", "Y2", "Y3", _
                                            "W0", "W1", "W2", "W3", "W4", "W5", "W6", "W7", "W8", "W9", "W10", "W11", "W12", "W13", "W14", "W15", _
                                            "X2", "X3", "X4", "X5", "X6", "X7", "X8", "X9", "X10", "X11", "X12", "X13", "X14", "X15", _
                                            "Z1", "Z2", "Z3", "Z4", "Z5", "Z6", "Z7", "Z8", "Z9", "Z10", "Z11", "Z12", "Z13", "Z14", "Z15", _
                                            "W16", "W17", "W18", "W19", "W20", "W21", "W22", "W23", "W24", "W25", "W26", "W27", "W28", "W29", "W30", _
                                            "X16", "X17", "X18", "X19", "X20", "X21", "X22", "X23", "X24", "X25", "X26", "X27", "X28", "X29", "X30", _
                                            "Z16", "Z17", "Z18", "Z19", "Z20", "Z21", "Z22", "Z23", "Z24", "Z25", "Z26", "Z27", "Z28", "Z29", "Z30", _
                                            "A0", "A1"
                                        If strDefDuctCode <> "" Then strDefDuctCode = strDefDuctCode & ","
                                        strDefDuctCode = strDefDuctCode & strDuctCode
                                End Select

                                Dim intGrilleCnt As Short = 0
                                ' CShort raises an error on an empty or non-numeric GrilleCnt, and
                                ' by this point the method already has no error handler.
                                intGrilleCnt = CShort(sdrDuctCode("GrilleCnt").ToString)
                                If intGrilleCnt = 1 Then
                                Else
                                    '3つ目のダクトコード
                                    On Error Resume Next
                                    strDuctCode = sdrDuctCode("DuctCode_1").ToString
                                    On Error GoTo 0

                                    If strDuctCode = "" Then
                                        'ジョイント名から判定
                                        strTempSyu = sdrDuctCode("Syu_1").ToString
                                        strDuctCode = GetDuctCodeNon(strTempSyu)
                                    End If

                                    Select Case strDuctCode
                                        Case "X0", "Y0", "Z0", "X1", "Y1", "Y2", "Y3", _
                                                "W0", "W1", "W2", "W3", "W4", "W5", "W6", "W7", "W8", "W9", "W10", "W11", "W12", "W13", "W14", "W15", _
                                                "X2", "X3", "X4", "X5", "X6", "X7", "X8", "X9", "X10", "X11", "X12", "X13", "X14", "X15", _
                                                "Z1", "Z2", "Z3", "Z4", "Z5", "Z6", "Z7", "Z8", "Z9", "Z10", "Z11", "Z12", "Z13", "Z14", "Z15", _
                                                "W16", "W17", "W18", "W19", "W20", "W21", "W22", "W23", "W24", "W25", "W26", "W27", "W28", "W29", "W30", _
                                                "X16", "X17", "X18", "X19", "X20", "X21", "X22", "X23", "X24", "X25", "X26", "X27", "X28", "X29", "X30", _
                                                "Z16", "Z17", "Z18", "Z19", "Z20", "Z21", "Z22", "Z23", "Z24", "Z25", "Z26", "Z27", "Z28", "Z29", "Z30", _
                                                "A0", "A1"
                                            If strDefDuctCode <> "" Then strDefDuctCode = strDefDuctCode & ","
                                            strDefDuctCode = strDefDuctCode & strDuctCode
                                    End Select
                                End If

                                If strDefDuctCode <> "" Then
                                    strBuzaiCode = strDefDuctCode
                                Else
                                    strBuzaiCode = ""
                                End If
                                Exit Do
                            Loop
                        End If
                        sdrDuctCode.Close()

                        '追記ここまで 101104
                    End If

                    '05/04/07
                    If strBuzaiCode <> "" Then
                        '見積もり可能判定
                        Dim eo() As String = {}
                        Dim acnt As Short = 0
                        ' Splitting on commas turns "X1,Z0" into two codes. Each is tested as a
                        ' part number with the same getSeparately and GetNoEstimate rule, and the
                        ' first match sets mimfile.
                        eo = strBuzaiCode.Split(New Char() {","c})     ','の区切り文字で区切る

                        For acnt = 0 To CShort(eo.GetUpperBound(0))
                            '保存されているデータを文字列に変換
                            strFhinban = eo(acnt)
                            mifile = getSeparately(strFhinban)
                            hinsw = GetNoEstimate(strFhinban)                         '05/04/21
                            If hinsw = 0 Then                                         '05/04/21
                                If mifile <> "" Then
                                    mimfile = 1
                                    Exit For
                                End If
                            End If
                        Next

                        ' A match on a duct code also ends the tblHinban scan.
                        If mimfile = 1 Then
                            Exit Do
                        End If
                    End If
                End If
            Loop
            gdbRD.Close()

            'RB類等見積が付いていればウォーニング表示

            If mimfile = 0 Then                                                             '05/07/13

                ' The parts table is scanned only when no part number has matched yet.
                gcmd.CommandText = "select * from tblBuzai order by RoomID"       'OleDbCommandオブジェクトを作成
                gdbRD = gcmd.ExecuteReader     'DataReaderオブジェクトを作成
                If gdbRD.HasRows = False Then
                    ' Jumping to the label still closes the reader when the table is empty.
                    GoTo GC40
                End If
                'データを読み込む    7/31
                Do While gdbRD.Read()     'データレコードを読み込む
                    ' Parts rows are tested by their HinbanB with the same match rule as part
                    ' numbers.
                    strHhinban = Trim(gdbRD("HinbanB").ToString)
                    mifile = getSeparately(strHhinban)
                    hinsw = GetNoEstimate(strHhinban)                                 '05/04/21
                    If hinsw = 0 Then
                        If mifile <> "" Then
                            mimfile = 1
                            Exit Do
                        End If
                    End If
                Loop
GC40:
                gdbRD.Close()
            End If                                                              '05/07/13

            'レンジフード部材見積子あればメッセージ出力 04/10/12
            hishu = 0                                                           '06/01/25

            ' The second tblHinban scan looks only for a part number whose flag IsRenji reports as
            ' 1. The first such row sets hishu to 1 and stops the scan.
            gcmd.CommandText = "select * from tblHinban order by RoomID"       'OleDbCommandオブジェクトを作成
            gdbRD = gcmd.ExecuteReader     'DataReaderオブジェクトを作成
            If gdbRD.HasRows = False Then
                '05/01/25
            End If
            'データを読み込む    7/31
            Do While gdbRD.Read()     'データレコードを読み込む
                strHhinban = Trim(gdbRD("Hinban").ToString)
                kflg_n = GetKikiFlg_N(strHhinban)
                If IsRenji(kflg_n) = 1 Then
                    hishu = 1
                    Exit Do
                End If
            Loop
            gdbRD.Close()
        Else
            ' Plans 50 and above apply the same match rule to tblHinbanK, ordered by GroopNo, with
            ' no duct-code test.
            gcmd.CommandText = "select * from tblHinbanK order by GroopNo"       'OleDbCommandオブジェクトを作成
            gdbRD = gcmd.ExecuteReader     'DataReaderオブジェクトを作成
            If gdbRD.HasRows = False Then
                '05/05/26
            End If
            'データを読み込む    7/31
            Do While gdbRD.Read()     'データレコードを読み込む
                strFhinban = Trim(gdbRD("Hinban").ToString)
                mifile = getSeparately(strFhinban)
                hinsw = GetNoEstimate(strFhinban)                                 '05/04/21
                If hinsw = 0 Then
                    If mifile <> "" Then
                        mimfile = 1
                        Exit Do
                    End If
                End If
            Loop
            gdbRD.Close()

            ' tblBuzaiK is read only while nothing has matched yet.
            If mimfile = 0 Then
                gcmd.CommandText = "select * from tblBuzaiK  ORDER BY RoomID"       'OleDbCommandオブジェクトを作成 RoomID追加 12/01/26
                gdbRD = gcmd.ExecuteReader     'DataReaderオブジェクトを作成
                If gdbRD.HasRows = False Then
                    '05/05/26
                End If
                'データを読み込む    7/31
                Do While gdbRD.Read()     'データレコードを読み込む
                    ' Rows with RoomID 300 are left out of the check.
                    If CDbl(gdbRD("RoomID").ToString) = 300 Then Continue Do '201701モール追加
                    strFhinban = Trim(gdbRD("HinbanB").ToString)
                    mifile = getSeparately(strFhinban)
                    hinsw = GetNoEstimate(strFhinban)                             '05/04/21
                    If hinsw = 0 Then
                        If mifile <> "" Then
                            mimfile = 1
                            Exit Do
                        End If
                    End If
                Loop
                gdbRD.Close()
            End If

            ' This scan runs even when mimfile is already 1. P_D.BetuSw is cleared only when
            ' matching rows exist.
            gcmd.CommandText = "select * from tblBuzaiD WHERE kigou='R' AND Dlen>0 order by HontID"       'OleDbCommandオブジェクトを作成
            ' Only rows with kigou 'R' and a Dlen above 0 are tested.
            gdbRD = gcmd.ExecuteReader     'DataReaderオブジェクトを作成
            If gdbRD.HasRows = False Then
                '05/05/26
            Else
                P_D.BetuSw = ""
                'データを読み込む    7/31
                Do While gdbRD.Read()     'データレコードを読み込む
                    strFhinban = Trim(gdbRD("Hinban").ToString)
                    mifile = getSeparately(strFhinban)
                    hinsw = GetNoEstimate(strFhinban)                                 '05/04/21
                    If hinsw = 0 Then
                        If mifile <> "" Then
                            mimfile = 1
                            Exit Do
                        End If
                    End If
                Loop
            End If
            gdbRD.Close()

            'レンジフード部材見積子あればメッセージ出力 04/10/12
            hishu = 0                                                               '06/01/25

            ' The same range-hood test as in the other branch, run over tblHinbanK.
            gcmd.CommandText = "select * from tblHinbanK order by GroopNo"       'OleDbCommandオブジェクトを作成
            gdbRD = gcmd.ExecuteReader     'DataReaderオブジェクトを作成
            If gdbRD.HasRows = False Then
                '05/01/25
            End If
            'データを読み込む    7/31
            Do While gdbRD.Read()     'データレコードを読み込む
                strHhinban = Trim(gdbRD("Hinban").ToString)
                kflg_n = GetKikiFlg_N(strHhinban)
                If IsRenji(kflg_n) = 1 Then
                    hishu = 1
                    Exit Do
                End If
            Loop
            gdbRD.Close()
        End If

        '04/10/24 始まり
        If mimfile = 1 Then
            ' The five note lines in column 5 continue from the row and paper line left by the
            ' installation note, and each line adds one to both counters.
            strPrint = "　本見積書には現地手配品、"
            basExcel.gXls_Row = intStartRow + intZLine
            basExcel.gXls_Col = 5
            Call PrintData(iPosX4, Pz.Y(intLineOffset), strPrint)
            intLineOffset = intLineOffset + 1
            intZLine = intZLine + 1

            strPrint = "　又はオープン価格などが含"
            basExcel.gXls_Row = intStartRow + intZLine
            basExcel.gXls_Col = 5
            Call PrintData(iPosX4, Pz.Y(intLineOffset), strPrint)
            intLineOffset = intLineOffset + 1
            intZLine = intZLine + 1

            strPrint = "　まれております。"
            basExcel.gXls_Row = intStartRow + intZLine
            basExcel.gXls_Col = 5
            Call PrintData(iPosX4, Pz.Y(intLineOffset), strPrint)
            intLineOffset = intLineOffset + 1
            intZLine = intZLine + 1

            strPrint = "　見積明細書をご確認の上、"
            basExcel.gXls_Row = intStartRow + intZLine
            basExcel.gXls_Col = 5
            Call PrintData(iPosX4, Pz.Y(intLineOffset), strPrint)
            intLineOffset = intLineOffset + 1
            intZLine = intZLine + 1

            strPrint = "　ご注文をお願い致します。"
            basExcel.gXls_Row = intStartRow + intZLine
            basExcel.gXls_Col = 5
            Call PrintData(iPosX4, Pz.Y(intLineOffset), strPrint)
            intLineOffset = intLineOffset + 1
            intZLine = intZLine + 1
        End If


        ' The range-hood notes follow any earlier notes in the same column.
        If hishu = 1 Then
            strPrint = "　レンジフード部材"
            basExcel.gXls_Row = intStartRow + intZLine
            basExcel.gXls_Col = 5
            Call PrintData(iPosX4, Pz.Y(intLineOffset), strPrint)
            intLineOffset = intLineOffset + 1
            intZLine = intZLine + 1

            strPrint = "　（幕板、ダクトカバー）は、"
            basExcel.gXls_Row = intStartRow + intZLine
            basExcel.gXls_Col = 5
            Call PrintData(iPosX4, Pz.Y(intLineOffset), strPrint)
            intLineOffset = intLineOffset + 1
            intZLine = intZLine + 1

            strPrint = "　ご提案品を記載しております。"
            basExcel.gXls_Row = intStartRow + intZLine
            basExcel.gXls_Col = 5
            Call PrintData(iPosX4, Pz.Y(intLineOffset), strPrint)
            intLineOffset = intLineOffset + 1
            intZLine = intZLine + 1

            strPrint = "　現場にて寸法をご確認の上、"
            basExcel.gXls_Row = intStartRow + intZLine
            basExcel.gXls_Col = 5
            Call PrintData(iPosX4, Pz.Y(intLineOffset), strPrint)
            intLineOffset = intLineOffset + 1
            intZLine = intZLine + 1

            strPrint = "　ご注文をお願い致します。"
            basExcel.gXls_Row = intStartRow + intZLine
            basExcel.gXls_Col = 5
            Call PrintData(iPosX4, Pz.Y(intLineOffset), strPrint)
            intLineOffset = intLineOffset + 1
            intZLine = intZLine + 1
        End If

        '次葉索引用　件数取得
        mintNext_Cnt = intHyousi_Cnt

        ' The subtotal and total start from a fixed paper line, 42 + intLmax, whatever the item
        ' count. On the last page of a multi-page run they start one line higher.
        gintLineCnt = 42 + intLmax                                      '04/09/06
        If intPcnt > 0 And intPcnt + 1 = intAll_page Then
            gintLineCnt = 42 + intLmax - 1                              '04/09/06
        End If
        ' mlngPatotal keeps adding across calls, and the grand total below prints this running
        ' sum.
        mlngPatotal = mlngPatotal + stTotal             '04/04/27

        ' A subtotal is printed only for multi-page quotes, on spreadsheet row 53 (35 + 18) or
        ' lower.
        If intAll_page > 1 Then
            If intRowNo < 18 Then '04/09/06
                basExcel.gXls_Row = intStartRow + 18
            Else
                basExcel.gXls_Row = intStartRow + intRowNo
            End If

            ' PrintLine_Renamed gets the frame's left and right edges, iPosX1 and iPosX5, and the
            ' current line, which is then advanced past.
            Call PrintLine_Renamed(iPosX1, iPosX5, gintLineCnt)
            gintLineCnt = gintLineCnt + 1
            ' When this returns False the method ends here, skipping the frame, footnotes and
            ' messages.
            If CheckPrinterSize(gintLineCnt) = False Then
                Exit Sub
            End If

            strPrint = "　　　小　　　　計　　　"
            basExcel.gXls_Col = 99
            Call PrintData(iPosX1, Pz.Y(gintLineCnt), strPrint)

            ' The subtotal shows stTotal, which holds this page's amounts only; the total below
            ' shows the running mlngPatotal.
            strPrint = LRString(1, 15, " ", Format(stTotal, "#,###,###,##0"))
            basExcel.gXls_Col = 99
            Call PrintData(iPosX3, Pz.Y(gintLineCnt), strPrint)

            gintLineCnt = gintLineCnt + 1
        End If

        ' The grand total is printed only on the last page (intPcnt counts from 0), on spreadsheet
        ' row 51 or lower.
        If intPcnt + 1 = intAll_page Then
            ' For example, 5 printed items give 35 + 5 = 40, which is below 51, so the total goes
            ' on row 51; 20 items give row 55.
            If intStartRow + intRowNo < 51 Then
                basExcel.gXls_Row = 51                                '04/09/06
            Else
                basExcel.gXls_Row = intStartRow + intRowNo            '04/09/06
            End If
            Call PrintLine_Renamed(iPosX1, iPosX5, gintLineCnt)
            gintLineCnt = gintLineCnt + 1
            If CheckPrinterSize(gintLineCnt) = False Then
                Exit Sub
            End If

            strPrint = "　　　合　　　　計　　　"
            basExcel.gXls_Col = 99
            basExcel.gXls_Col = 1
            Call PrintData(iPosX1, Pz.Y(gintLineCnt), strPrint)

            strPrint = LRString(1, 15, " ", Format(mlngPatotal, "#,###,###,##0"))
            basExcel.gXls_Col = 4
            Call PrintData(iPosX3, Pz.Y(gintLineCnt), strPrint)

            gintLineCnt = gintLineCnt + 1
            If CheckPrinterSize(gintLineCnt) = False Then
                Exit Sub
            End If

            ' Draws borders from header row 34 down to the total row; both branches are the same.
            If gintPrnSw = 2 Then
                ' Each range text is built from the final gXls_Row, so the borders reach the total
                ' row. Row 51 gives "A34:A51", "C34:E51", "G34:G51" and "A51:G51".
                aa = "A34:A" & Trim(Str(basExcel.gXls_Row))
                With xlsSheet.range(aa).borders(1S)
                    .LineStyle = 1S
                End With

                aa = "C34:E" & Trim(Str(basExcel.gXls_Row))
                With xlsSheet.range(aa).borders(1S)
                    .LineStyle = 1S
                End With

                aa = "G34:G" & Trim(Str(basExcel.gXls_Row))
                With xlsSheet.range(aa).borders(2S)
                    .LineStyle = 1S
                End With

                aa = "A" & Trim(Str(basExcel.gXls_Row)) & ":" & "G" & Trim(Str(basExcel.gXls_Row))
                With xlsSheet.range(aa).borders(3S)
                    .LineStyle = 1S
                End With

                aa = "A" & Trim(Str(basExcel.gXls_Row)) & ":" & "G" & Trim(Str(basExcel.gXls_Row))
                With xlsSheet.range(aa).borders(4S)
                    .LineStyle = 1S
                End With
            Else
                aa = "A34:A" & Trim(Str(basExcel.gXls_Row))
                With xlsSheet.range(aa).borders(1S)
                    .LineStyle = 1S
                End With

                aa = "C34:E" & Trim(Str(basExcel.gXls_Row))
                With xlsSheet.range(aa).borders(1S)
                    .LineStyle = 1S
                End With

                aa = "G34:G" & Trim(Str(basExcel.gXls_Row))
                With xlsSheet.range(aa).borders(2S)
                    .LineStyle = 1S
                End With

                aa = "A" & Trim(Str(basExcel.gXls_Row)) & ":" & "G" & Trim(Str(basExcel.gXls_Row))
                With xlsSheet.range(aa).borders(3S)
                    .LineStyle = 1S
                End With

                aa = "A" & Trim(Str(basExcel.gXls_Row)) & ":" & "G" & Trim(Str(basExcel.gXls_Row))
                With xlsSheet.range(aa).borders(4S)
                    .LineStyle = 1S
                End With
            End If

        End If

        ' The first argument is 0 on the first page and 1 on every later page.
        If intPcnt = 0 Then                           'for ver.1.3 01/06/02
            Call Waku_Print_Hyosi(0, iPosX1, iPosX2, iPosX3, iPosX4, iPosX5, Pz.Y(40), Pz.Y(gintLineCnt))
        Else
            Call Waku_Print_Hyosi(1, iPosX1, iPosX2, iPosX3, iPosX4, iPosX5, Pz.Y(40), Pz.Y(gintLineCnt))
        End If

        Chg_Font(msngFont_HYOUSI)

        ' The footnotes start further left, at 14 instead of the 18 used by the table.
        iPosX1 = 14
        strPrint = "　※本資料は貴社情報による参考資料です。施工時には建築士と十分な最終確認を行ってください。"
        basExcel.gXls_Col = 1
        ' The footnote goes one spreadsheet row below the last total or subtotal row.
        basExcel.gXls_Row = basExcel.gXls_Row + 1
        ' The footnote goes on the paper line after gintLineCnt, below the last total line.
        Call PrintData(iPosX1, Pz.Y(gintLineCnt + 1), strPrint)

        ''04/09/28

        intTaxSw = 1

        ' intTaxSw defaults to 1, and the last tblMituSitei row read wins. The tax-rate note
        ' appears only when it is 0 and amounts are shown tax-included, matching the header
        ' choice.
        gcmd.CommandText = "select * from tblMituSitei"       'OleDbCommandオブジェクトを作成
        gdbRD = gcmd.ExecuteReader     'DataReaderオブジェクトを作成
        If gdbRD.HasRows = False Then
            '05/04/01
        End If
        'データを読み込む    7/31
        Do While gdbRD.Read()     'データレコードを読み込む
            ' CShort takes the field object directly and raises an error on a null TaxDispFlg.
            intTaxSw = CShort(gdbRD("TaxDispFlg"))
        Loop
        gdbRD.Close()

        If intTaxSw = 0 Then                              '04/09/28
            If gIni.intTaxFlg = 0 Then
                ' The rate comes from L_W.ConsTax. The note goes four lines below gintLineCnt and
                ' one spreadsheet row below the footnote.
                strPrint = "　※本見積書は税率 " & L_W.ConsTax & "% を含んでいます。"
                basExcel.gXls_Col = 1
                basExcel.gXls_Row = basExcel.gXls_Row + 1
                Call PrintData(iPosX1, Pz.Y(gintLineCnt + 4), strPrint)
            End If
        End If

        ' label holds up to four trimmed lines of the file, and l holds the two chosen for
        ' printing.
        Dim line(4), label(4), l(2) As String
        Dim i3 As Integer                                                                       '03/08/08
        '帳票メッセージをセット
        For i3 = 0 To 3                                                                         '03/08/08
            label(i3) = ""                                                                      '03/08/08
        Next                                                                                  '03/08/08
        For i3 = 0 To 1                                                                         '03/08/08
            l(i3) = ""                                                                          '03/08/08
        Next                                                                                  '03/08/08

        ' PES09.DAT is looked for in gIni.strMstaFolder. When Dir finds no such file, the message
        ' block is skipped and the font is left as it is.
        mifile = gIni.strMstaFolder & "\PES09.DAT"
        bb = Dir(mifile, FileAttribute.Normal)
        If bb = "" Then
            GoTo NEXT_PRINT
        End If

        iFileNo = FreeFile()
        ' The file is opened for reading only and locked against other readers and writers until
        ' FileClose.
        FileOpen(iFileNo, mifile, OpenMode.Input, OpenAccess.Read, OpenShare.LockReadWrite, 256)

        ' Up to four lines are read. With a shorter file, the remaining label entries stay empty
        ' from the clearing loop above.
        For i = 0 To 3
            If EOF(iFileNo) = False Then
                line(i) = LineInput(iFileNo)                                                       '03/08/08
                label(i) = Trim(line(i))                                                           '03/08/07
            Else
                Exit For
            End If
        Next
        FileClose(iFileNo)

        'IniファイルのPriceSwで帳票メッセージ１行目２行目を取得
        If L_W.PriceSw = 0 Then
            ' An L_W.PriceSw of 0 takes the first two lines, and any other value takes the third
            ' and fourth. For example, a three-line file with PriceSw 1 prints only its third
            ' line.
            l(0) = label(0)                                                                         '03/08/08
            l(1) = label(1)                                                                         '03/08/08
        Else
            l(0) = label(2)                                                                         '03/08/08
            l(1) = label(3)                                                                         '03/08/08
        End If
        '１行目、２行目ともにブランクならメッセージは表示しない
        If Trim(l(0)) = "" And Trim(l(1)) = "" Then
            GoTo NEXT_PRINT
        End If

        ' The message font stays in effect until it is reset after both lines. The earlier exits
        ' jump past that reset and never change the font.
        myFont = New Font("ＭＳ 明朝", 14, FontStyle.Bold Or FontStyle.Italic Or FontStyle.Underline)
        If Trim(l(0)) <> "" Then
            strPrint = Trim(l(0))
            basExcel.gXls_Col = 1
            basExcel.gXls_Row = basExcel.gXls_Row + 1
            If intRowNo > 11 Then
                gintLineCnt = 60
            Else
                gintLineCnt = 50
            End If

            If gintPrnSw = 2 Then
                basExcel.gXls_Row = 48
                If intRowNo > 11 Then
                    basExcel.gXls_Row = 55
                End If
                ' Column A of the chosen row gets size 14, bold, italic and underline to match
                ' myFont. Both gintPrnSw branches do the same.
                basExcel.xlsSheet.range("A" & basExcel.gXls_Row).Font.Size = 14
                basExcel.xlsSheet.range("A" & basExcel.gXls_Row).Font.Bold = True
                basExcel.xlsSheet.range("A" & basExcel.gXls_Row).Font.Italic = True
                basExcel.xlsSheet.range("A" & basExcel.gXls_Row).Font.Underline = True
            Else
                basExcel.gXls_Row = 48
                If intRowNo > 11 Then
                    basExcel.gXls_Row = 55
                End If
                basExcel.xlsSheet.range("A" & basExcel.gXls_Row).Font.Size = 14
                basExcel.xlsSheet.range("A" & basExcel.gXls_Row).Font.Bold = True
                basExcel.xlsSheet.range("A" & basExcel.gXls_Row).Font.Italic = True
                basExcel.xlsSheet.range("A" & basExcel.gXls_Row).Font.Underline = True
            End If
            Call PrintData(18, Pz.Y(gintLineCnt + 3), strPrint)
        End If

        If Trim(l(1)) <> "" Then
            strPrint = Trim(l(1))
            basExcel.gXls_Col = 1
            basExcel.gXls_Row = basExcel.gXls_Row + 1
            If intRowNo > 11 Then
                gintLineCnt = 61
            Else
                gintLineCnt = 51
            End If

            If gintPrnSw = 2 Then
                basExcel.gXls_Row = 49
                If intRowNo > 11 Then
                    basExcel.gXls_Row = 56
                End If
                basExcel.xlsSheet.range("A" & basExcel.gXls_Row).Font.Size = 14
                basExcel.xlsSheet.range("A" & basExcel.gXls_Row).Font.Bold = True
                basExcel.xlsSheet.range("A" & basExcel.gXls_Row).Font.Italic = True
                basExcel.xlsSheet.range("A" & basExcel.gXls_Row).Font.Underline = True
            Else
                basExcel.gXls_Row = 49
                If intRowNo > 11 Then
                    basExcel.gXls_Row = 56
                End If
                basExcel.xlsSheet.range("A" & basExcel.gXls_Row).Font.Size = 14
                basExcel.xlsSheet.range("A" & basExcel.gXls_Row).Font.Bold = True
                basExcel.xlsSheet.range("A" & basExcel.gXls_Row).Font.Italic = True
                basExcel.xlsSheet.range("A" & basExcel.gXls_Row).Font.Underline = True
            End If
            Call PrintData(18, Pz.Y(gintLineCnt + 3), strPrint)
        End If
        ' Restores the regular cover-page font after the bold, italic and underlined message
        ' lines.
        myFont = New Font("ＭＳ 明朝", msngFont_HYOUSI, FontStyle.Regular)
' Both early skips of the message block land here, as does the normal path after the font is
' reset.
NEXT_PRINT:

        On Error GoTo 0
        Exit Sub
' Error 9 in spreadsheet mode turns handling off and retries the same statement once, so a second
' failure there goes to the caller. For other errors, ErrMsg decides: on True the method carries
' on after the failing statement with handling off, so any later error also goes to the caller.
ErrorHandler:
        If gintPrnSw = 2 And Err.Number = 9 Then                        '03/04/30
            On Error GoTo 0                                             '03/04/30
            Resume                                                      '03/04/30
        End If

        If ErrMsg(Err.Number, "Hyosi_Kiki_Print") Then
            On Error GoTo 0
            Resume Next
        End If
        ' When ErrMsg returns False, the method ends here without resuming.
        On Error GoTo 0

    End Sub

End Module
