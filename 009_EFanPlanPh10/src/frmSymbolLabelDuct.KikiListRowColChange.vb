Imports VB = Microsoft.VisualBasic

Partial Friend Class frmSymbolLabelDuct
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs whenever the grid's current cell moves, so a column change on the same row rebuilds
    ''' identical output again. Every step below indexes the row by fixed column numbers, so
    ''' reordering or inserting grid columns changes what each branch reads.
    ''' </summary>
    Private Sub flexKikiList_RowColChange(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles flexKikiList.RowColChange
        Dim intKikiType As Short
        Dim intKikiType2 As Short
        Dim intType As Short
        Dim lngColor As Integer
        Dim intCnt As Short
        Dim lngX1 As Integer
        Dim lngY1 As Integer
        Dim lngX2 As Integer
        Dim C2B As Short
        Dim strColorCodeName As String
        Dim strDuctSize As String
        Dim strHinbanPN As String = ""

        Dim strDuctSizeMix As String

        Dim str_Sub_D As String
        Dim ZumenID As Short
        Dim h As Integer
        Dim SymbolFigure As Zukei
        Dim intSizeD As Integer
        Dim intSizeW As Short
        Dim intSizeWQ As Short
        Dim intSizeWA As Short
        Dim intSizeWB As Short
        Dim intSizeWC As Short
        Dim intSizeWD As Short
        Dim intSizeDA As Short
        Dim intSizeDB As Short
        Dim intSizeDC As Short
        Dim intSizeDD As Short
        Dim intSizeDSum As Integer
        Dim intKikiType_inpo As Short

        Dim lngTempWidth1 As Integer
        Dim lngTempWidth2 As Integer
        Dim lngTempWidth3 As Integer
        Dim lngTempWidth4 As Integer
        Dim lngTempWidth5 As Integer
        Dim lngTempWidth6 As Integer
        Dim lngTempWidth7 As Integer
        Dim strStrLine_Sub_H As String

        Dim strLineArr() As String
        Dim intResult As Short
        Dim lngTextWidth As Integer
        Dim intTextSize As Integer
        Dim strLine As String

        Dim X2 As Integer
        Dim Y2 As Integer
        Dim intSplitCnt As Short

        Dim strTempHinban As String
        Dim Y1 As Integer
        Dim ReadMst As Object

        Dim strTemp As String
        Dim strPictFile As String
        Dim lngTanka As Integer
        Dim strStr1 As String
        Dim strStr2 As String = ""
        Dim strStr3 As String
        Dim strErrMsg9 As String
        Dim strKakaku As String
        Dim strZykType As String
        Dim strTempKikiName As String
        Dim strTempKikiName2 As String
        Dim s As Short
        Dim intSizeMax As Short
        Dim intSizeMin As Short
        Dim datData() As String
        Dim sa As Short
        Dim intSizeMaxSlide As Short
        Dim intSizeMinSlide As Short
        Dim intGrille_KikiType As Short
        Dim intKikiTypeW As Short = 0
        Dim intKyoBox_D As Short
        Dim intKyoBox_W As Short
        Dim intKikiFlg_N As Integer
        Dim intPacWind As Short

        '1:0003381: Ｃ３次改造要望リストNo.65 2012.3.17 start
        If mintKikiSet = 0 Then Exit Sub

        ' Row 0 is the header row, so only data rows from 1 upward are processed. Together with
        ' the mintKikiSet guard just above, this returns before any label, picture or bitmap is
        ' touched.
        If flexKikiList.Row < 1 Then Exit Sub
        '1:0003381: Ｃ３次改造要望リストNo.65 2012.3.17 end
        Dim intTemptaxFlg As Short
        ' The tax flag is saved because the price branch forces gIni.intTaxFlg to 0 before calling
        ' CalcTaskPrice. It is written back after the label text is complete, and nothing between
        ' here and there returns early.
        intTemptaxFlg = gIni.intTaxFlg

        ' The label text is built in strTemp in one of three mutually exclusive layouts, chosen by
        ' the category text in column 24: plain duct ("ﾀﾞｸﾄ"), exhaust, supply or other duct, or
        ' any other equipment.
        lblLabel.Text = ""
        strTemp = ""

        ' Plain duct layout. It starts with a blank line, then the column 11 name followed by "一式"
        ' (one set). A separating space is added only when the name measures 27 or less by
        ' AnsiLenB, so longer names are not pushed further right.
        If flexKikiList(flexKikiList.Row, 24) = "ﾀﾞｸﾄ" Then
            strTemp = strTemp & vbCrLf

            If AnsiLenB(flexKikiList(flexKikiList.Row, 11)) > 27 Then
                strTemp = strTemp & Trim(flexKikiList(flexKikiList.Row, 11)) & "一式"
            Else
                strTemp = strTemp & Trim(flexKikiList(flexKikiList.Row, 11)) & " 一式"
            End If

            ' Three trailing line breaks pad the duct label to the same height as the equipment
            ' layout. One more is added when gintLegend_Notch_D is 1, matching the extra airflow
            ' line the equipment layout writes under the same flag.
            strTemp = strTemp & vbCrLf
            strTemp = strTemp & vbCrLf
            strTemp = strTemp & vbCrLf

            If gintLegend_Notch_D = 1 Then
                strTemp = strTemp & vbCrLf
            End If

        Else

            '1:0003706: Ｃ３次改造要望リスト改造要望リストNo.000367グリルバリエーション増 2013.02.06 start
            '1:0003671: Ｃ３次改造要望リスト改造要望リストNo.000106グリルバリエーション 2013.2.12 start
            If flexKikiList(flexKikiList.Row, 24) = "排気ﾀﾞｸﾄ" Or flexKikiList(flexKikiList.Row, 24) = "給気ﾀﾞｸﾄ" Or flexKikiList(flexKikiList.Row, 24) = "ﾀﾞｸﾄ(その他)" Then
                '1:0003706: Ｃ３次改造要望リスト改造要望リストNo.000367グリルバリエーション増 2013.02.06 end
                '1:0003671: Ｃ３次改造要望リストNo.000106グリルバリエーション 2013.2.12 end
                strTemp = strTemp & AnsiLeftB(Trim(flexKikiList(flexKikiList.Row, 11)) & Space(20), 20) & "一式"
                ' Exhaust, supply and other ducts: the name is padded with 20 spaces and cut by
                ' AnsiLeftB to 20, so "一式" always starts at the same column. Four line breaks
                ' follow, plus one under the notch legend, keeping the label height equal to the
                ' other layouts.
                strTemp = strTemp & vbCrLf
                strTemp = strTemp & vbCrLf
                strTemp = strTemp & vbCrLf
                strTemp = strTemp & vbCrLf
                If gintLegend_Notch_D = 1 Then
                    strTemp = strTemp & vbCrLf
                End If
            Else

                ' Equipment layout, first line: the column 11 name is padded to 20, then the
                ' column 13 quantity is added. Names containing "グリルなし" (no grille) are blanked,
                ' so only the count shows, with "ヶ所" (places). All other names use "台" (units).
                strStr1 = ""
                strStr1 = flexKikiList(flexKikiList.Row, 11)
                If strStr1.IndexOf("グリルなし") >= 0 Then
                    strStr1 = ""
                    strTemp = strTemp & AnsiLeftB(Trim(strStr1) & Space(20), 20) & Trim(flexKikiList(flexKikiList.Row, 13)) & "ヶ所"
                Else
                    ' Names that already measure 20 or more by AnsiLenB are not cut. A single
                    ' space separates them from the quantity instead of the padding.
                    If AnsiLenB(Trim(strStr1)) >= 20 Then
                        strTemp = strTemp & Trim(strStr1) & " " & Trim(flexKikiList(flexKikiList.Row, 13)) & "台"
                    Else
                        strTemp = strTemp & AnsiLeftB(Trim(strStr1) & Space(20), 20) & Trim(flexKikiList(flexKikiList.Row, 13)) & "台"

                    End If
                End If

                strTemp = strTemp & vbCrLf

                ' Second line: the column 12 description. GetTextWidth at text size 3 decides
                ' whether it fits within a width of 200. Above that width, the text is split by
                ' hand into two lines instead of being left to wrap.
                strStr2 = Trim(flexKikiList(flexKikiList.Row, 12))
                intTextSize = 3
                lngTextWidth = GetTextWidth((strStr2 & vbCrLf), intTextSize)
                If lngTextWidth > 200 Then   '２行改行されたら

                    ' In the too-wide case, every half-width and full-width space is removed into
                    ' strStr3 first, so the split point is measured on the compacted text.
                    strStr3 = ""
                    strStr1 = ""
                    For intCnt = 1 To Len(strStr2)
                        If Mid(strStr2, intCnt, 1) = " " Or Mid(strStr2, intCnt, 1) = "　" Then
                        Else
                            strStr3 = strStr3 & Mid(strStr2, intCnt, 1)
                        End If
                    Next

                    ' The head is shortened one character at a time, starting from all but the
                    ' last character. The first head whose width is 200 or less is kept, and the
                    ' remainder becomes the tail. Example: a 30-character compacted string whose
                    ' first 22 characters fit stops at intCnt 23, with a 22-character head and an
                    ' 8-character tail. If no head fits, the last pass leaves an empty head and
                    ' the whole string as the tail.
                    For intCnt = Len(strStr3) To 1 Step -1
                        strStr2 = VB.Left(strStr3, intCnt - 1)
                        strStr1 = VB.Right(strStr3, Len(strStr3) - (intCnt - 1))
                        If GetTextWidth(strStr2 & vbCrLf, intTextSize) <= 200 Then
                            Exit For
                        End If
                    Next
                    ' Head and tail take one line each; the tail is followed by a half-width and a
                    ' full-width space. Both branches of this test use exactly two lines, so the
                    ' rest of the label stays aligned.
                    strTemp = strTemp & strStr2
                    strTemp = strTemp & vbCrLf
                    strTemp = strTemp & strStr1 & " 　"
                    strTemp = strTemp & vbCrLf
                Else
                    '1:0003359: Ｃ３次改造要望リストNo.48 2011.01.19 start
                    strTemp = strTemp & Trim(flexKikiList(flexKikiList.Row, 12))
                    ' The short description takes one line plus an empty line, matching the two
                    ' lines used by the wrapped case.
                    strTemp = strTemp & vbCrLf
                    strTemp = strTemp & vbCrLf
                    '1:0003359: Ｃ３次改造要望リストNo.48 2011.01.19 end
                End If


                ' Type codes 31 and 41 in column 18 discard everything built so far. strTemp
                ' restarts with the "(他階への設置位置)" heading, the bracketed column 11 name and a blank
                ' line. The price test below also skips these two codes.
                If flexKikiList(flexKikiList.Row, 18) = 31 Or flexKikiList(flexKikiList.Row, 18) = 41 Then
                    strTemp = "(他階への設置位置)"
                    strTemp = strTemp & vbCrLf
                    strTemp = strTemp & "(" & Trim(flexKikiList(flexKikiList.Row, 11)) & ")"
                    strTemp = strTemp & vbCrLf
                    strTemp = strTemp & vbCrLf

                End If


                '3:C4次開発 Add 11/01/11 ST.1
                If CLngSafty(flexKikiList(flexKikiList.Row, ListTextMatrixIndex.mcintListIdx_Tanka)) = 0 Then
                Else


                    ' A price line is written only when the unit price column converts to a
                    ' nonzero value and the code is not 31 or 41. Otherwise only the line break
                    ' after this block is added, so the line count does not change.
                    If flexKikiList(flexKikiList.Row, 18) = 31 Or flexKikiList(flexKikiList.Row, 18) = 41 Then
                    Else
                        ' When optKakaku_0 is checked, the tax flag is forced to 0 before
                        ' CalcTaskPrice, and the result is labelled "円(税込)". Otherwise the raw
                        ' price is labelled "円(税抜)". Both are formatted with thousands separators,
                        ' e.g. 12345 becomes "12,345".
                        strTemp = strTemp & "単価:"
                        lngTanka = CLngSafty(flexKikiList(flexKikiList.Row, ListTextMatrixIndex.mcintListIdx_Tanka))
                        If optKakaku_0.Checked Then
                            gIni.intTaxFlg = 0
                            lngTanka = CalcTaskPrice(lngTanka)
                            strTemp = strTemp & Format(lngTanka, "###,##0") & "円(税込)"
                        Else
                            strTemp = strTemp & Format(lngTanka, "###,##0") & "円(税抜)"
                        End If
                    End If
                End If
                '3:C4次開発 Add 11/01/11 ED.1
                strTemp = strTemp & vbCrLf

                ' When the notch legend is on and column 35 is not blank, an airflow setting line
                ' is written. It is skipped for codes 341, 342, 441 and 442, and for the codes
                ' listed in the next condition (33, 330 to 339, 32, 34, 3401 and their 4x
                ' counterparts). The line break closing this block is written whenever the notch
                ' legend is on, even if nothing was appended.
                If gintLegend_Notch_D = 1 Then
                    If Trim(flexKikiList(flexKikiList.Row, 35)) <> "" Then
                        If flexKikiList(flexKikiList.Row, 18) = 341 Or flexKikiList(flexKikiList.Row, 18) = 342 Or flexKikiList(flexKikiList.Row, 18) = 441 Or flexKikiList(flexKikiList.Row, 18) = 442 Then

                        Else
                            If (flexKikiList(flexKikiList.Row, 18) = 33 Or (flexKikiList(flexKikiList.Row, 18) >= 330 And flexKikiList(flexKikiList.Row, 18) <= 339)) OrElse flexKikiList(flexKikiList.Row, 18) = 32 OrElse flexKikiList(flexKikiList.Row, 18) = 34 OrElse flexKikiList(flexKikiList.Row, 18) = 3401 OrElse (flexKikiList(flexKikiList.Row, 18) = 43 Or (flexKikiList(flexKikiList.Row, 18) >= 430 And flexKikiList(flexKikiList.Row, 18) <= 439)) OrElse flexKikiList(flexKikiList.Row, 18) = 42 OrElse flexKikiList(flexKikiList.Row, 18) = 44 OrElse flexKikiList(flexKikiList.Row, 18) = 4401 Then
                                '風量なし
                            Else
                                Dim strFukenNo As String
                                Dim strColor As String
                                Dim strHoodColor As String
                                strFukenNo = ""
                                strColor = ""
                                strHoodColor = ""

                                '1:140 Fanプラン対応(リスト周り) 2014/02/07 start
                                If Trim(flexKikiList(flexKikiList.Row, 35)) = "---" Then
                                    strColor = "風量設定： " & Trim(flexKikiList(flexKikiList.Row, 35))
                                Else
                                    strColor = "風量設定：" & Trim(flexKikiList(flexKikiList.Row, 35))
                                End If
                                '1:140 Fanプラン対応(リスト周り) 2014/02/07 end

                                If gintLegend_HoodCLR_D = 1 Then
                                    If Trim(flexKikiList(flexKikiList.Row, 37)) <> "" Then
                                        strHoodColor = "ﾌｰﾄﾞ色：" & Trim(flexKikiList(flexKikiList.Row, 37))
                                        strFukenNo = AnsiLeftB(Trim(strColor) & Space(20), 17) & strHoodColor
                                        strTemp = strTemp & strFukenNo
                                    Else
                                        strTemp = strTemp & strColor
                                    End If
                                Else
                                    strTemp = strTemp & strColor
                                End If

                            End If
                        End If
                    End If
                    strTemp = strTemp & vbCrLf
                Else
                    ' With the notch legend off, only the hood colour can appear. strFukenNo is
                    ' empty here, so AnsiLeftB leaves 17 spaces before the colour, lining it up
                    ' with the hood column used when airflow is shown. An empty line is still
                    ' added whenever the hood legend is on.
                    If gintLegend_HoodCLR_D = 1 Then
                        Dim strFukenNo As String
                        Dim strColor As String
                        strFukenNo = ""
                        strColor = ""
                        If Trim(flexKikiList(flexKikiList.Row, 37)) = "" Then
                        Else
                            strColor = "ﾌｰﾄﾞ色：" & Trim(flexKikiList(flexKikiList.Row, 37))
                            strFukenNo = AnsiLeftB(Trim(strFukenNo) & Space(30), 17) & strColor
                            strTemp = strTemp & strFukenNo
                        End If

                        strTemp = strTemp & vbCrLf
                    End If
                End If

            End If
        End If
        ' The two cost option buttons are copied into LayIni on every row change, regardless of
        ' the row's content.
        If optCostIni_0.Checked Then
            LayIni.CostIni = 0
        Else
            LayIni.CostIni = 1
        End If
        If optCostRun_0.Checked Then
            LayIni.CostRun = 0
        Else
            LayIni.CostRun = 1
        End If
        ' Restores the tax flag saved at entry, undoing the temporary 0 set for a tax-included
        ' price. The label is assigned only after this point.
        gIni.intTaxFlg = intTemptaxFlg
        lblLabel.Text = strTemp


        ' Category caption: the column 8 product number converted to full width by StrConv, then a
        ' category word on the next line. lblKikiType2 is cleared first and is filled only by
        ' branches that have a destination or a rising or falling direction.
        lblKikiType2.Text = ""

        strTemp = ""
        strStr2 = flexKikiList(flexKikiList.Row, 8)
        strStr2 = StrConv(strStr2, vbWide)
        strTemp = strTemp & strStr2 & vbCrLf

        ' The flag returned by GetKikiFlg_N for the row's part number takes precedence over the
        ' column 18 code. Circulation ("循環") is tested first, then three air-conditioning tests
        ' that all give "空調". Only when none match is the numeric code used.
        intKikiFlg_N = GetKikiFlg_N(flexKikiList(flexKikiList.Row, ListTextMatrixIndex.mcintListIdx_HinbanPN))

        If IsSonota(intKikiFlg_N) = 1 Then
            strTemp = strTemp & "循環"

        ElseIf IsAir(intKikiFlg_N) = 1 Then
            strTemp = strTemp & "空調"
        ElseIf IsAirRAC(intKikiFlg_N) = 1 Then
            strTemp = strTemp & "空調"
        ElseIf IsPAC(intKikiFlg_N) = 1 Then
            strTemp = strTemp & "空調"
        Else

            ' Code-based category words: 1 and 11 give "常時", 2 and 21 give "局所". Codes 3 and 4
            ' give "給排" when column 24 is "給排ﾌｰﾄﾞ", and otherwise exhaust ("排気") or supply ("給気")
            ' respectively.
            If flexKikiList(flexKikiList.Row, 18) = 2 Then
                strTemp = strTemp & "局所"
            ElseIf flexKikiList(flexKikiList.Row, 18) = 1 Then
                strTemp = strTemp & "常時"
            ElseIf flexKikiList(flexKikiList.Row, 18) = 21 Then
                strTemp = strTemp & "局所"
            ElseIf flexKikiList(flexKikiList.Row, 18) = 11 Then
                strTemp = strTemp & "常時"
            ElseIf flexKikiList(flexKikiList.Row, 18) = 3 Then
                If flexKikiList(flexKikiList.Row, 24) = "給排ﾌｰﾄﾞ" Then
                    strTemp = strTemp & "給排"
                Else
                    strTemp = strTemp & "排気"
                End If
            ElseIf flexKikiList(flexKikiList.Row, 18) = 33 Or _
            (flexKikiList(flexKikiList.Row, 18) >= 330 And flexKikiList(flexKikiList.Row, 18) <= 339) Then
                ' Codes 33 and 330 to 339: exhaust plus a destination sub-caption. The KikiType
                ' column value Mod 330 is looked up in "Grille_Destination", e.g. 332 gives key 2,
                ' while a value below 330 is used unchanged. The column 35 value follows after a
                ' colon.
                strTemp = strTemp & "排気"
                intKikiTypeW = CIntSafty(flexKikiList(flexKikiList.Row, ListTextMatrixIndex.mcintListIdx_KikiType)) Mod 330
                strStr2 = SetCodeFiguretoName("Grille_Destination", CStr(intKikiTypeW))
                strStr2 = strStr2 & ":" & flexKikiList(flexKikiList.Row, 35)
                lblKikiType2.Text = "(" & strStr2 & ")" & vbCrLf

            ElseIf flexKikiList(flexKikiList.Row, 18) = 34 Or flexKikiList(flexKikiList.Row, 18) = 3401 Then
                ' Code 34 reads "立下り" and 3401 reads "立上り" in the sub-caption, each followed by
                ' the column 35 value.
                strTemp = strTemp & "排気"
                If flexKikiList(flexKikiList.Row, 18) = 34 Then
                    strStr2 = "立下り"
                Else
                    strStr2 = "立上り"
                End If
                strStr2 = strStr2 & ":" & flexKikiList(flexKikiList.Row, 35)
                lblKikiType2.Text = "(" & strStr2 & ")" & vbCrLf

            ElseIf flexKikiList(flexKikiList.Row, 18) = 31 Then
                strTemp = strTemp & "排気"

            ElseIf flexKikiList(flexKikiList.Row, 18) = 32 Then
                ' Code 32 always uses "立上り" in its sub-caption; code 31 just above gets only the
                ' exhaust word and no sub-caption.
                strTemp = strTemp & "排気"
                strStr2 = "立上り"
                strStr2 = strStr2 & ":" & flexKikiList(flexKikiList.Row, 35)
                lblKikiType2.Text = "(" & strStr2 & ")" & vbCrLf

            ElseIf flexKikiList(flexKikiList.Row, 18) = 4 Then
                If flexKikiList(flexKikiList.Row, 24) = "給排ﾌｰﾄﾞ" Then
                    strTemp = strTemp & "給排"
                Else
                    strTemp = strTemp & "給気"
                End If

            ElseIf flexKikiList(flexKikiList.Row, 18) = 43 Or (flexKikiList(flexKikiList.Row, 18) >= 430 And flexKikiList(flexKikiList.Row, 18) <= 439) Then
                ' Supply counterpart of the 33 family: the KikiType column value Mod 430 keys
                ' "Grille_Destination", e.g. 435 gives key 5.
                strTemp = strTemp & "給気"
                intKikiTypeW = CIntSafty(flexKikiList(flexKikiList.Row, ListTextMatrixIndex.mcintListIdx_KikiType)) Mod 430
                strStr2 = SetCodeFiguretoName("Grille_Destination", CStr(intKikiTypeW))
                strStr2 = strStr2 & ":" & flexKikiList(flexKikiList.Row, 35)
                lblKikiType2.Text = "(" & strStr2 & ")" & vbCrLf

            ElseIf flexKikiList(flexKikiList.Row, 18) = 44 Or flexKikiList(flexKikiList.Row, 18) = 4401 Then
                strTemp = strTemp & "給気"
                If flexKikiList(flexKikiList.Row, 18) = 44 Then
                    strStr2 = "立下り"
                Else
                    strStr2 = "立上り"
                End If
                strStr2 = strStr2 & ":" & flexKikiList(flexKikiList.Row, 35)
                lblKikiType2.Text = "(" & strStr2 & ")" & vbCrLf

            ElseIf flexKikiList(flexKikiList.Row, 18) = 41 Then
                strTemp = strTemp & "給気"
            ElseIf flexKikiList(flexKikiList.Row, 18) = 42 Then
                strTemp = strTemp & "給気"
                strStr2 = "立上り"
                strStr2 = strStr2 & ":" & flexKikiList(flexKikiList.Row, 35)
                lblKikiType2.Text = "(" & strStr2 & ")" & vbCrLf

            ElseIf flexKikiList(flexKikiList.Row, 18) = 341 Or flexKikiList(flexKikiList.Row, 18) = 342 Then
                ' Exhaust hoods: the KikiType column value Mod 340, minus 1, keys
                ' "Hood_Destination", so 341 gives key 0 and 342 gives key 1.
                strTemp = strTemp & "排気"
                intKikiTypeW = CIntSafty(flexKikiList(flexKikiList.Row, ListTextMatrixIndex.mcintListIdx_KikiType)) Mod 340
                intKikiTypeW = intKikiTypeW - 1
                strStr2 = SetCodeFiguretoName("Hood_Destination", CStr(intKikiTypeW))
                strStr2 = strStr2 & ":" & flexKikiList(flexKikiList.Row, 35)
                lblKikiType2.Text = "(" & strStr2 & ")" & vbCrLf

            ElseIf flexKikiList(flexKikiList.Row, 18) = 441 Or flexKikiList(flexKikiList.Row, 18) = 442 Then
                ' Supply hoods use the same rule with Mod 440, so 441 gives key 0 and 442 gives
                ' key 1.
                strTemp = strTemp & "給気"
                '3:i-con
                intKikiTypeW = CIntSafty(flexKikiList(flexKikiList.Row, ListTextMatrixIndex.mcintListIdx_KikiType)) Mod 440
                intKikiTypeW = intKikiTypeW - 1
                strStr2 = SetCodeFiguretoName("Hood_Destination", CStr(intKikiTypeW))
                strStr2 = strStr2 & ":" & flexKikiList(flexKikiList.Row, 35)
                lblKikiType2.Text = "(" & strStr2 & ")" & vbCrLf

            ElseIf flexKikiList(flexKikiList.Row, 18) = 6 Then
                ' Fittings (codes 6 to 10 and 70 to 74) get only a category word. A code not
                ' listed anywhere leaves the caption as the product number alone.
                strTemp = strTemp & "ﾁｬﾝﾊﾞｰ"
            ElseIf flexKikiList(flexKikiList.Row, 18) = 7 Then
                strTemp = strTemp & "Ｙ管"
            ElseIf flexKikiList(flexKikiList.Row, 18) = 8 Then
                strTemp = strTemp & "片落管"
            ElseIf flexKikiList(flexKikiList.Row, 18) = 9 Then
                strTemp = strTemp & "TY管"
            ElseIf flexKikiList(flexKikiList.Row, 18) = 10 Then
                strTemp = strTemp & "消音Box"
            ElseIf (flexKikiList(flexKikiList.Row, 18) = 70 Or flexKikiList(flexKikiList.Row, 18) = 71 Or flexKikiList(flexKikiList.Row, 18) = 72 Or flexKikiList(flexKikiList.Row, 18) = 73 Or flexKikiList(flexKikiList.Row, 18) = 74) Then
                strTemp = strTemp & "合流管"
            End If
        End If

        If Trim(lblKikiType2.Text) <> "" Then
            lblKikiType.Text = strTemp & vbCrLf
        Else
            lblKikiType.Text = strTemp & vbCrLf
        End If


        ' Picture selection starts from the column 15 path. Codes 31 and 41, and both duct
        ' categories, clear the picture with Bitmap = 0 but keep the path in Tag. A nonempty
        ' column 15 path is loaded directly, without an existence check.
        strPictFile = Trim(flexKikiList(flexKikiList.Row, 15))

        If flexKikiList(flexKikiList.Row, 18) = 31 Or flexKikiList(flexKikiList.Row, 18) = 41 Then
            leadPicturePastePic.Bitmap = 0
            leadPicturePastePic.Tag = strPictFile
        ElseIf strPictFile <> "" Then
            If strPictFile <> "" Then
                leadPicturePastePic.Load(strPictFile, 24, 1, 1)
                leadPicturePastePic.Tag = strPictFile
            Else
                leadPicturePastePic.Bitmap = 0
                leadPicturePastePic.Tag = strPictFile
            End If
        ElseIf flexKikiList(flexKikiList.Row, 24) = "ﾀﾞｸﾄ" Then
            leadPicturePastePic.Bitmap = 0
            leadPicturePastePic.Tag = strPictFile
        ElseIf flexKikiList(flexKikiList.Row, 24) = "排気ﾀﾞｸﾄ" Or flexKikiList(flexKikiList.Row, 24) = "給気ﾀﾞｸﾄ" Or flexKikiList(flexKikiList.Row, 24) = "ﾀﾞｸﾄ(その他)" Then
            leadPicturePastePic.Bitmap = 0
            leadPicturePastePic.Tag = strPictFile
        Else
            ' Otherwise column 16 is used. When it is blank and the row is below row 1, earlier
            ' rows are searched from the top for the same column 8 product number. The first
            ' nonempty column 16 found is copied into this row's cell, so later selections of this
            ' row find it directly.
            strPictFile = Trim(flexKikiList(flexKikiList.Row, 16))
            If Trim(strPictFile) = "" And flexKikiList.Row > 1 Then
                Dim strTempHinban_Array As String
                strTempHinban_Array = Trim(flexKikiList(flexKikiList.Row, 8))
                For intCnt = 1 To flexKikiList.Row - 1
                    If Trim(flexKikiList(intCnt, 8)) = strTempHinban_Array Then
                        If Trim(flexKikiList(intCnt, 16)) = "" Then
                        Else
                            flexKikiList(flexKikiList.Row, 16) = flexKikiList(intCnt, 16)
                            strPictFile = Trim(flexKikiList(flexKikiList.Row, 16))
                            Exit For
                        End If
                    End If
                Next intCnt
            End If
            ' This path is loaded only if the file exists; otherwise both the picture and its Tag
            ' are cleared.
            If My.Computer.FileSystem.FileExists(strPictFile) Then
                leadPicturePastePic.Load(strPictFile, 24, 1, 1)
                leadPicturePastePic.Tag = strPictFile
            Else
                leadPicturePastePic.Bitmap = 0
                leadPicturePastePic.Tag = ""
            End If
        End If

        '--- 図面の描画 --------------------------------
        SymbolFigure = New Zukei


        ' The symbol origin is (20,20) on the bitmap, and duct symbols start 15 units further
        ' left. C2B = 2 is the multiplier combined with m2b in every size calculation below.
        lngY1 = 20
        lngX1 = 20

        lngX2 = 1
        C2B = 2

        ' A fresh 1654 by 1169, 24-bit bitmap is created and filled white on every call, so no
        ' earlier symbol remains. h is its client DC and must be released at SymbolLabelDuct_Exit
        ' on every path that reaches this point.
        Call leadPicturePaste.CreateBitmap(1654, 1169, 24)
        Call leadPicturePaste.Fill(RGB(255, 255, 255))
        h = leadPicturePaste.GetClientDC

        '縮尺の設定
        L_W.Ratio = 0.7
        ' L_W is shared state. The 0.7 ratio and zero offsets are set here before any Draw call,
        ' and L_W.ZumenID is read later to select rows from tblZukeiD.
        L_W.OffsetX = 0
        L_W.OffsetY = 0


        ' Column 19 supplies the symbol type for the equipment branch; the duct branches ignore
        ' it.
        intKikiType = flexKikiList(flexKikiList.Row, 19)

        ' A column 23 value of exactly "SW" draws nothing and jumps straight to the DC release,
        ' leaving the blank white bitmap.
        If flexKikiList(flexKikiList.Row, 23) = "SW" Then
            GoTo SymbolLabelDuct_Exit

        ElseIf flexKikiList(flexKikiList.Row, 24) = "ﾀﾞｸﾄ" Then

            ' Plain duct symbol: type 43, running from the shifted origin to m2b(2)*C2B to the
            ' right. Values 3 and 4 repeat the end point held in values 5 and 6.
            strStr2 = "1,R,50,50φ,Duct50,5,36,D0"

            SymbolFigure.intType = 43
            SymbolFigure.lngValue1 = lngX1 - 15
            SymbolFigure.lngValue2 = lngY1
            SymbolFigure.lngValue5 = (lngX1 - 15) + (m2b(2) * C2B)
            SymbolFigure.lngValue6 = lngY1
            SymbolFigure.lngValue3 = SymbolFigure.lngValue5
            SymbolFigure.lngValue4 = SymbolFigure.lngValue6

            strStr2 = "1,R,50,50φ,Duct50,5,36,D0"
            ReDim datData(-1)

            '1:0003035:Ｃ３次改造要望リストNo.18 2007/05/16 start
            strStr3 = flexKikiList(flexKikiList.Row, 23)
            ' Column 23 is split on "-": the part before the dash becomes strStr1, and the part
            ' after it is parsed by CIntSafty as the diameter. For "A-150", strStr1 is "A" and
            ' intSizeWA is 150.
            strStr1 = ""
            intSizeWA = 0

            datData = strStr3.Split("-"c)

            strStr1 = datData(0)
            intSizeWA = CIntSafty(datData(1))

            '1:0003035:Ｃ３次改造要望リストNo.18 2007/05/16 end
            intResult = SplitStringByDelimiter(strStr2, datData, ",")

            ' SplitStringByDelimiter refills datData with the intResult comma fields of the
            ' template, replacing the dash parts. Fields 2, 3, 4 and 7 then become the diameter,
            ' the diameter with "φ", "Duct" plus the diameter, and the column 23 prefix. "A-150"
            ' therefore yields "1,R,150,150φ,Duct150,5,36,A".
            datData(2) = CStr(intSizeWA)

            datData(3) = CStr(intSizeWA) & "φ"
            datData(4) = "Duct" & CStr(intSizeWA)
            datData(7) = strStr1

            SymbolFigure.strStrings = ""
            ' The fields are rejoined with commas, with no comma after the last field.
            For intCnt = 0 To intResult - 1
                SymbolFigure.strStrings = SymbolFigure.strStrings & datData(intCnt)
                If intCnt = intResult - 1 Then
                Else
                    SymbolFigure.strStrings = SymbolFigure.strStrings & ","
                End If
            Next intCnt


            ' Maps the diameter to lngValue7, e.g. 150 gives 7 and 75 gives 22; here 999 gives 10.
            ' A diameter not listed, including 0 from an unparsable size, leaves lngValue7 as the
            ' new Zukei had it.
            Select Case intSizeWA

                Case 50
                    SymbolFigure.lngValue7 = 4

                Case 100
                    SymbolFigure.lngValue7 = 5

                Case 125
                    SymbolFigure.lngValue7 = 6

                Case 150
                    SymbolFigure.lngValue7 = 7

                Case 200
                    SymbolFigure.lngValue7 = 8

                Case 250
                    SymbolFigure.lngValue7 = 9

                Case 300
                    SymbolFigure.lngValue7 = 10

                Case 350
                    SymbolFigure.lngValue7 = 11

                Case 999
                    SymbolFigure.lngValue7 = 10

                Case 75
                    SymbolFigure.lngValue7 = 22


            End Select

            ' Group 1 is set, then the symbol is drawn onto the bitmap through h.
            SymbolFigure.lngGroopNo = 1
            SymbolFigure.Draw(h)

        ElseIf flexKikiList(flexKikiList.Row, 24) = "排気ﾀﾞｸﾄ" Or flexKikiList(flexKikiList.Row, 24) = "給気ﾀﾞｸﾄ" Or flexKikiList(flexKikiList.Row, 24) = "ﾀﾞｸﾄ(その他)" Then

            ' Exhaust, supply and other ducts use the same construction as the plain duct. The
            ' template's last field is "C0", it is replaced by the column 23 prefix in the same
            ' way, and a diameter of 999 maps to 12 instead of 10.
            strStr2 = "1,R,50,50φ,Duct50,5,36,C0"
            SymbolFigure.intType = 43
            SymbolFigure.lngValue1 = lngX1 - 15
            SymbolFigure.lngValue2 = lngY1
            SymbolFigure.lngValue5 = (lngX1 - 15) + (m2b(2) * C2B)
            SymbolFigure.lngValue6 = lngY1
            SymbolFigure.lngValue3 = SymbolFigure.lngValue5
            SymbolFigure.lngValue4 = SymbolFigure.lngValue6

            strStr2 = "1,R,50,50φ,Duct50,5,36,C0"
            ReDim datData(-1)

            '1:0003035:Ｃ３次改造要望リストNo.18 2007/05/16 start
            strStr3 = flexKikiList(flexKikiList.Row, 23)
            strStr1 = ""
            intSizeWA = 0

            datData = strStr3.Split("-"c)

            strStr1 = datData(0)
            intSizeWA = CIntSafty(datData(1))

            '1:0003035:Ｃ３次改造要望リストNo.18 2007/05/16 end
            intResult = SplitStringByDelimiter(strStr2, datData, ",")

            datData(2) = CStr(intSizeWA)

            datData(3) = CStr(intSizeWA) & "φ"
            datData(4) = "Duct" & CStr(intSizeWA)
            datData(7) = strStr1

            SymbolFigure.strStrings = ""
            For intCnt = 0 To intResult - 1
                SymbolFigure.strStrings = SymbolFigure.strStrings & datData(intCnt)
                If intCnt = intResult - 1 Then
                Else
                    SymbolFigure.strStrings = SymbolFigure.strStrings & ","
                End If
            Next intCnt


            Select Case intSizeWA

                Case 50
                    SymbolFigure.lngValue7 = 4

                Case 100
                    SymbolFigure.lngValue7 = 5

                Case 125
                    SymbolFigure.lngValue7 = 6

                Case 150
                    SymbolFigure.lngValue7 = 7

                Case 200
                    SymbolFigure.lngValue7 = 8

                Case 250
                    SymbolFigure.lngValue7 = 9

                Case 300
                    SymbolFigure.lngValue7 = 10

                Case 350
                    SymbolFigure.lngValue7 = 11

                Case 999
                    SymbolFigure.lngValue7 = 12

                Case 75
                    SymbolFigure.lngValue7 = 22

            End Select

            SymbolFigure.lngGroopNo = 1
            SymbolFigure.Draw(h)


        Else
            ' Equipment symbol at the unshifted origin with the column 19 type. Type 921 is drawn
            ' as type 5 with an 11-field string whose last field is "3".
            SymbolFigure.intType = intKikiType
            SymbolFigure.lngValue1 = lngX1
            SymbolFigure.lngValue2 = lngY1


            If intKikiType = 921 Then
                SymbolFigure.intType = 5
                SymbolFigure.strStrings = ",,,,,,,,,,3"
            End If

            ' Sets width (lngValue5) by type group. The first group keeps the existing value
            ' unless it is below m2b(5*C2B), in which case it becomes m2b(2)*C2B. Types 55 and 56
            ' set values 5, 7 and 3 alike, and 57 is three times as wide. Types 14 to 16 use
            ' m2b(2*C2B), and every other type uses m2b(CInt(2.5*C2B)), which is m2b(5).
            If SymbolFigure.intType = 27 Or SymbolFigure.intType = 42 Or SymbolFigure.intType = 29 Or SymbolFigure.intType = 30 Or SymbolFigure.intType = 31 Or SymbolFigure.intType = 32 Or SymbolFigure.intType = 54 Or SymbolFigure.intType = 34 Or SymbolFigure.intType = 35 Or SymbolFigure.intType = 36 Or SymbolFigure.intType = 37 Or SymbolFigure.intType = 38 Or SymbolFigure.intType = 39 Or SymbolFigure.intType = 40 Or SymbolFigure.intType = 41 Or SymbolFigure.intType = 33 Or SymbolFigure.intType = 59 Or SymbolFigure.intType = 61 Then
                If SymbolFigure.lngValue5 < m2b(5 * C2B) Then
                    SymbolFigure.lngValue5 = m2b(2) * C2B
                End If
            ElseIf SymbolFigure.intType = 55 Or SymbolFigure.intType = 56 Then
                SymbolFigure.lngValue5 = m2b(2) * C2B
                SymbolFigure.lngValue7 = m2b(2) * C2B
                SymbolFigure.lngValue3 = m2b(2) * C2B

            ElseIf SymbolFigure.intType = 57 Then
                SymbolFigure.lngValue5 = m2b(2) * C2B * 3
                SymbolFigure.lngValue7 = m2b(2) * C2B
                '配管ＶＥシンボルの時
            ElseIf SymbolFigure.intType = 14 Or SymbolFigure.intType = 15 Or SymbolFigure.intType = 16 Then
                SymbolFigure.lngValue5 = m2b(2 * C2B)
            Else
                SymbolFigure.lngValue5 = m2b(CInt(2.5 * C2B))
            End If

            ' Sets lngValue6, which is assigned 0, 90 or 270 below. It is 0 for the first group
            ' and for types 14 to 16; 19, 20 and 47 get square sizes and are shifted up and left
            ' (19 and 20 by m2b(2)*C2B, 47 by m2b(2)); 21 to 23 get 0; all others get 90. The
            ' type-specific checks that follow override some of these, so their order matters.
            If SymbolFigure.intType = 14 Or SymbolFigure.intType = 15 Or SymbolFigure.intType = 16 Or SymbolFigure.intType = 27 Or SymbolFigure.intType = 42 Or SymbolFigure.intType = 29 Or SymbolFigure.intType = 30 Or SymbolFigure.intType = 31 Or SymbolFigure.intType = 32 Or SymbolFigure.intType = 54 Or SymbolFigure.intType = 34 Or SymbolFigure.intType = 35 Or SymbolFigure.intType = 36 Or SymbolFigure.intType = 37 Or SymbolFigure.intType = 38 Or SymbolFigure.intType = 39 Or SymbolFigure.intType = 40 Or SymbolFigure.intType = 41 Or SymbolFigure.intType = 33 Or SymbolFigure.intType = 59 Or SymbolFigure.intType = 61 Then
                SymbolFigure.lngValue6 = 0
            ElseIf SymbolFigure.intType = 19 Then
                SymbolFigure.lngValue5 = m2b(CInt(2.5 * C2B))
                SymbolFigure.lngValue6 = m2b(CInt(2.5 * C2B))
                SymbolFigure.lngValue1 = SymbolFigure.lngValue1 - (m2b(2) * C2B)
                SymbolFigure.lngValue2 = SymbolFigure.lngValue2 - (m2b(2) * C2B)
            ElseIf SymbolFigure.intType = 20 Then
                SymbolFigure.lngValue5 = m2b(CInt(2.5 * C2B))
                SymbolFigure.lngValue6 = m2b(CInt(2.5 * C2B))
                SymbolFigure.lngValue1 = SymbolFigure.lngValue1 - (m2b(2) * C2B)
                SymbolFigure.lngValue2 = SymbolFigure.lngValue2 - (m2b(2) * C2B)
            ElseIf SymbolFigure.intType = 47 Then
                SymbolFigure.lngValue5 = m2b(CInt(2.5 * C2B))
                SymbolFigure.lngValue6 = m2b(CInt(2.5 * C2B))
                SymbolFigure.lngValue1 = SymbolFigure.lngValue1 - (m2b(2))
                SymbolFigure.lngValue2 = SymbolFigure.lngValue2 - (m2b(2))
            ElseIf SymbolFigure.intType = 21 Then
                SymbolFigure.lngValue5 = m2b(CInt(2.5 * C2B))
                SymbolFigure.lngValue6 = 0
            ElseIf SymbolFigure.intType = 22 Then
                SymbolFigure.lngValue5 = m2b(CInt(2.5 * C2B))
                SymbolFigure.lngValue6 = 0
            ElseIf SymbolFigure.intType = 23 Then
                SymbolFigure.lngValue5 = m2b(CInt(2.5 * C2B))
                SymbolFigure.lngValue6 = 0
            Else
                If SymbolFigure.intType = 8 Then
                    SymbolFigure.lngValue6 = 90
                Else
                    SymbolFigure.lngValue6 = 90
                End If

            End If


            ' Overrides after the group defaults: 29 and 30 return to 90; 32, 33 and 54 get 270
            ' with the B, C or B colour name; 48 gets 270; 55 to 57 get 0.
            If SymbolFigure.intType = 29 Or SymbolFigure.intType = 30 Then
                SymbolFigure.lngValue6 = 90
            End If

            If SymbolFigure.intType = 32 Then
                SymbolFigure.lngValue6 = 270
                SymbolFigure.strColorCodeName = MstrColorName_B
            End If
            If SymbolFigure.intType = 33 Then
                SymbolFigure.lngValue6 = 270
                SymbolFigure.strColorCodeName = MstrColorName_C
            End If
            If SymbolFigure.intType = 54 Then
                SymbolFigure.lngValue6 = 270
                SymbolFigure.strColorCodeName = MstrColorName_B
            End If

            If SymbolFigure.intType = 48 Then
                SymbolFigure.lngValue6 = 270
            End If

            If SymbolFigure.intType = 55 Or SymbolFigure.intType = 56 Then
                SymbolFigure.lngValue6 = 0
            End If
            If SymbolFigure.intType = 57 Then
                SymbolFigure.lngValue6 = 0
            End If
            ' Main units (type 27) take their proportions from tbl_Hontai, matched by the main
            ' part number derived from column 25. Single quotes are doubled for the SQL literal.
            ' Sizes start at 0, so with no matching row the defaults set above remain.
            If SymbolFigure.intType = 27 Then
                intSizeWA = 0
                intSizeDA = 0
                intSizeWQ = 0
                intSizeW = 0
                intSizeWB = 0
                intSizeDB = 0
                intSizeWC = 0
                strHinbanPN = GetMainPN(Trim(flexKikiList(flexKikiList.Row, 25)))
                gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN='" & Replace(strHinbanPN, "'", "''") & "' Order by MainPN"
                ' gdbRDMst and gcmdMst are shared objects; each reader opened here is closed
                ' before the command text is changed for the next query.
                gdbRDMst = gcmdMst.ExecuteReader()
                While gdbRDMst.Read()
                    If SymbolFigure.intType = 6 Or SymbolFigure.intType = 9 Or SymbolFigure.intType = 5 Then
                    Else
                        If Not (IsDBNull(gdbRDMst!SizeD)) Then
                            intSizeDA = gdbRDMst!SizeD
                        End If

                        If Not (IsDBNull(gdbRDMst!SizeW)) Then
                            intSizeWA = gdbRDMst!SizeW
                        End If

                        ' Without a depth, the default width is used, or m2b(5*C2B) for roof
                        ' units. With a depth, the longer of width and depth gets m2b(5*C2B) and
                        ' the other side is scaled by their ratio. Example: width 400 and depth
                        ' 800 give lngValue7 = m2b(10) and lngValue5 = half of that.
                        If intSizeDA = 0 Then
                            SymbolFigure.lngValue5 = m2b(CInt(2.5 * C2B))

                            If IsRoofUnit(CLngSafty(CStr(gdbRDMst!KikiFlg_N))) = 1 Then
                                SymbolFigure.lngValue5 = m2b(5 * C2B)
                            End If
                        Else
                            If intSizeDA > intSizeWA Then
                                SymbolFigure.lngValue7 = m2b(5 * C2B)
                                SymbolFigure.lngValue5 = CInt(SymbolFigure.lngValue7 * (intSizeWA / intSizeDA))
                            Else
                                SymbolFigure.lngValue5 = m2b(5 * C2B)
                                SymbolFigure.lngValue7 = CInt(SymbolFigure.lngValue5 * (intSizeDA / intSizeWA))
                            End If

                            ' With a bath part (nonzero Bath_SizeD), the m2b(5*C2B) length is
                            ' shared between the two depths in proportion, and each part keeps its
                            ' own depth-to-width ratio. Example: depth 300 and bath depth 200 sum
                            ' to 500, so the main part gets 3/5 and the bath part 2/5. The symbol
                            ' then moves 10 to the left.
                            If Not (IsDBNull(gdbRDMst!Bath_SizeW)) Then
                                intSizeWB = gdbRDMst!Bath_SizeW
                            End If
                            If Not (IsDBNull(gdbRDMst!Bath_SizeD)) Then
                                intSizeDB = gdbRDMst!Bath_SizeD
                            End If


                            If Not (intSizeDB = 0) Then
                                intSizeDSum = intSizeDA + intSizeDB
                                SymbolFigure.lngValue5 = CInt(m2b(5 * C2B) * (intSizeDA / intSizeDSum))
                                SymbolFigure.lngValue7 = CInt(SymbolFigure.lngValue5 * (intSizeDA / intSizeWA))
                                SymbolFigure.lngValue3 = CInt(m2b(5 * C2B) * (intSizeDB / intSizeDSum))
                                SymbolFigure.lngValue4 = CInt(SymbolFigure.lngValue3 * (intSizeDB / intSizeWB))
                                '1:ＰＡＣ対応 11/05/13
                                SymbolFigure.lngValue1 = SymbolFigure.lngValue1 - 10
                            End If

                            '1:0004516: Ｃ３次改造要望リストNo.160 2016.8.22 start
                            If IsKityou_Ten_New(GetKikiFlg_N(strHinbanPN)) = 1 Then

                                ' When IsKityou_Ten_New is 1, the length is divided as if a second
                                ' part half as deep were present. Example: depth 600 gives
                                ' intSizeD 900, so lngValue5 = m2b(10)*600/900, two thirds of the
                                ' full length. lngValue2 then increases by 10.
                                intSizeD = CInt(intSizeDA + intSizeDA / 2)

                                SymbolFigure.lngValue5 = CInt(m2b(5 * C2B) * (intSizeDA / intSizeD))
                                SymbolFigure.lngValue7 = CInt(SymbolFigure.lngValue5 * (intSizeDA / intSizeWA))
                                SymbolFigure.lngValue2 = SymbolFigure.lngValue2 + 10
                                '1:0004516: Ｃ３次改造要望リストNo.160 2016.8.22 end
                            End If
                            If IsAirRAC(GetKikiFlg_N(strHinbanPN)) = 1 Then
                                ' For IsAirRAC, lngValue3 and lngValue4 are first derived from the
                                ' width and then set to fixed 1 and 8, so Draw receives 1 and 8.
                                SymbolFigure.lngValue3 = CInt(SymbolFigure.lngValue5 * (50 / intSizeWA))
                                SymbolFigure.lngValue4 = CInt(SymbolFigure.lngValue5 * (200 / intSizeWA))
                                SymbolFigure.lngValue3 = 1
                                SymbolFigure.lngValue4 = 8
                            End If

                        End If
                    End If
                End While
                ' The tbl_Hontai reader must be closed here, before gcmdMst is reused for the PAC
                ' query.
                gdbRDMst.Close()
                ' PAC units take only the first tbl_Hontai_PAC row matched by Hinban. They apply
                ' the same longer-side rule, or m2b(5) on both sides when depth is 0, then shrink
                ' both sides to 80 percent. lngValue3 and lngValue4 end as 1 and 8, as for
                ' air-conditioning units.
                If IsPAC(GetKikiFlg_N(strHinbanPN)) = 1 Then
                    intPacWind = 0
                    gcmdMst.CommandText = "select * from tbl_Hontai_PAC WHERE Hinban='" & Replace(strHinbanPN, "'", "''") & "' Order by Hinban"
                    gdbRDMst = gcmdMst.ExecuteReader()
                    While gdbRDMst.Read()

                        strTemp = gdbRDMst("SizeW").ToString()
                        intSizeWA = CIntSafty(strTemp)

                        strTemp = gdbRDMst("SizeD").ToString()
                        intSizeDA = CIntSafty(strTemp)


                        If intSizeDA = 0 Then
                            SymbolFigure.lngValue5 = m2b(CInt(2.5 * C2B))
                            SymbolFigure.lngValue7 = m2b(CInt(2.5 * C2B))
                        Else
                            If intSizeDA > intSizeWA Then
                                SymbolFigure.lngValue7 = m2b(5 * C2B)
                                SymbolFigure.lngValue5 = CInt(SymbolFigure.lngValue7 * (intSizeWA / intSizeDA))
                            Else
                                SymbolFigure.lngValue5 = m2b(5 * C2B)
                                SymbolFigure.lngValue7 = CInt(SymbolFigure.lngValue5 * (intSizeDA / intSizeWA))
                            End If
                        End If

                        ' Example of the shrink: a computed side of 100 becomes CInt(80.0) = 80.
                        SymbolFigure.lngValue5 = CInt(SymbolFigure.lngValue5 * 0.8)
                        SymbolFigure.lngValue7 = CInt(SymbolFigure.lngValue7 * 0.8)

                        strTemp = gdbRDMst("PAC_WIND").ToString()
                        intPacWind = CIntSafty(strTemp)

                        If intSizeWA > 0 Then
                            SymbolFigure.lngValue3 = CInt(SymbolFigure.lngValue5 * (50 / intSizeWA))
                            SymbolFigure.lngValue4 = CInt(SymbolFigure.lngValue5 * (200 / intSizeWA))
                        End If
                        SymbolFigure.lngValue3 = 1
                        SymbolFigure.lngValue4 = 8
                        Exit While
                    End While
                    gdbRDMst.Close()
                End If
            End If

            ' Silence boxes (type 59) apply the same longer-side rule to the first tbl_SilenceBOX
            ' row matched by MainPN_SBOX. A zero depth gives the m2b(5) default width only.
            If SymbolFigure.intType = 59 Then
                intSizeDA = 0
                intSizeWA = 0
                strHinbanPN = GetMainPN(Trim(flexKikiList(flexKikiList.Row, 25)))
                gcmdMst.CommandText = "select * from tbl_SilenceBOX WHERE MainPN_SBOX='" & Replace(strHinbanPN, "'", "''") & "' Order by MainPN_SBOX"
                gdbRDMst = gcmdMst.ExecuteReader()
                While gdbRDMst.Read()

                    strTemp = gdbRDMst("SizeW").ToString()
                    intSizeWA = CIntSafty(strTemp)

                    strTemp = gdbRDMst("SizeD").ToString()
                    intSizeDA = CIntSafty(strTemp)


                    If intSizeDA = 0 Then
                        SymbolFigure.lngValue5 = m2b(CInt(2.5 * C2B))

                    Else
                        If intSizeDA > intSizeWA Then
                            SymbolFigure.lngValue7 = m2b(5 * C2B)
                            SymbolFigure.lngValue5 = CInt(SymbolFigure.lngValue7 * (intSizeWA / intSizeDA))
                        Else
                            SymbolFigure.lngValue5 = m2b(5 * C2B)
                            SymbolFigure.lngValue7 = CInt(SymbolFigure.lngValue5 * (intSizeDA / intSizeWA))
                        End If
                    End If
                    Exit While
                End While
                gdbRDMst.Close()
            End If


            ' Type 42 is made square by copying the width into lngValue7.
            If SymbolFigure.intType = 42 Then
                SymbolFigure.lngValue7 = SymbolFigure.lngValue5
            End If

            ' Type 22 moves 5 down and sets lngValue6 to 90, overriding the 0 set for 21 to 23
            ' above.
            If SymbolFigure.intType = 22 Then
                SymbolFigure.lngValue2 = SymbolFigure.lngValue2 + 5
                SymbolFigure.lngValue6 = 90
            End If

            ' Codes 1, 2, 11 and 21 are passed to the symbol as lngKikiType. For codes 1 and 2
            ' with column 28 equal to 3, strHinban is also set to "Zyunkan".
            If flexKikiList(flexKikiList.Row, 18) = 1 Or flexKikiList(flexKikiList.Row, 18) = 2 Then
                SymbolFigure.lngKikiType = flexKikiList(flexKikiList.Row, 18)
                ' 1:ｱｸｾｽ対策 Add 11/06/29
                If flexKikiList(flexKikiList.Row, 28) = 3 Then
                    SymbolFigure.strHinban = "Zyunkan"
                End If
            End If

            If flexKikiList(flexKikiList.Row, 18) = 11 Or flexKikiList(flexKikiList.Row, 18) = 21 Then
                SymbolFigure.lngKikiType = flexKikiList(flexKikiList.Row, 18)
            End If


            ' lngValue7 is overwritten by code: 3 for the 33 and 43 families; 4 with lngKigouPos 1
            ' for 34, 44, 3401 and 4401; 1 for 31 and 41. These assignments come after the
            ' table-based sizing, so they replace any lngValue7 computed from master sizes.
            If flexKikiList(flexKikiList.Row, 18) = 33 Or flexKikiList(flexKikiList.Row, 18) = 43 Or _
            (flexKikiList(flexKikiList.Row, 18) >= 330 And flexKikiList(flexKikiList.Row, 18) <= 339) Or (flexKikiList(flexKikiList.Row, 18) >= 430 And flexKikiList(flexKikiList.Row, 18) <= 439) Then
                SymbolFigure.lngValue7 = 3
            End If
            If flexKikiList(flexKikiList.Row, 18) = 34 Or flexKikiList(flexKikiList.Row, 18) = 44 Then
                SymbolFigure.lngValue7 = 4
                SymbolFigure.lngKigouPos = 1
            End If
            If flexKikiList(flexKikiList.Row, 18) = 3401 Or flexKikiList(flexKikiList.Row, 18) = 4401 Then
                SymbolFigure.lngValue7 = 4
                SymbolFigure.lngKigouPos = 1
            End If
            If flexKikiList(flexKikiList.Row, 18) = 31 Or flexKikiList(flexKikiList.Row, 18) = 41 Then
                SymbolFigure.lngValue7 = 1
            End If


            ' The column 22 value is matched against the seventh comma field of each tblZukeiD
            ' Strings value for the current L_W.ZumenID. Rows with six or fewer fields are
            ' skipped. The first match supplies the whole string and its ZukeiType.
            intType = flexKikiList(flexKikiList.Row, 22)
            intSplitCnt = 0
            ReDim strLineArr(-1)
            strTemp = ""
            gcmd.CommandText = "select * from tblZukeiD WHERE ZumenID=" & L_W.ZumenID & " ORDER BY ZumenID"
            gdbRD = gcmd.ExecuteReader()
            While gdbRD.Read()

                strStr1 = gdbRD!Strings.ToString
                intSplitCnt = SplitStringByDelimiter(strStr1, strLineArr, ",")
                If intSplitCnt > 6 Then
                    If (strLineArr(6)) = intType Then

                        SymbolFigure.strStrings = strStr1
                        strZykType = gdbRD!ZukeiType.ToString
                        ' ZukeiType names map to symbol type numbers, replacing the column 19
                        ' type. The size logic above already ran using the column 19 type, so the
                        ' mapped type affects only the later checks and Draw. An unrecognised name
                        ' keeps the earlier type but still takes the matched string.
                        If strZykType = "zktSymbolFan" Then
                            SymbolFigure.intType = 5
                        ElseIf strZykType = "zktSymbolFan2" Then
                            SymbolFigure.intType = 6
                            SymbolFigure.lngValue6 = 90
                        ElseIf strZykType = "zktSymbolFan3" Then
                            SymbolFigure.intType = 7
                        ElseIf strZykType = "zktSymbolFan4" Then
                            SymbolFigure.intType = 8
                        ElseIf strZykType = "zktSymbolFan5" Then
                            SymbolFigure.intType = 9
                        ElseIf strZykType = "zktSymbolFan6" Then
                            SymbolFigure.intType = 10
                        ElseIf strZykType = "zktSymbolFan7" Then
                            SymbolFigure.intType = 11
                        ElseIf strZykType = "zktSymbolFan8" Then
                            SymbolFigure.intType = 12
                        ElseIf strZykType = "zktSymbolFan9" Then
                            SymbolFigure.intType = 13
                        ElseIf strZykType = "zktSymbolVent0" Then
                            SymbolFigure.intType = 14
                        ElseIf strZykType = "zktSymbolVent1" Then
                            SymbolFigure.intType = 15
                        ElseIf strZykType = "zktSymbolVent2" Then
                            SymbolFigure.intType = 16
                        ElseIf strZykType = "zktLabel" Then
                            SymbolFigure.intType = 17
                        ElseIf strZykType = "zktBox" Then
                            SymbolFigure.intType = 0
                        ElseIf strZykType = "zktFillBox" Then
                            SymbolFigure.intType = 19
                        ElseIf strZykType = "zktBoxNonArea" Then
                            SymbolFigure.intType = 24
                        ElseIf strZykType = "zktFillBoxRange" Then
                            SymbolFigure.intType = 20
                        ElseIf strZykType = "zktFillBoxGril" Then
                            SymbolFigure.intType = 47
                        ElseIf strZykType = "zktFillBoxNetu" Then
                            SymbolFigure.intType = 21
                        ElseIf strZykType = "zktFillBoxQhi" Then
                            SymbolFigure.intType = 22
                        ElseIf strZykType = "zktFillBox30" Then
                            SymbolFigure.intType = 23
                        ElseIf strZykType = "zktSymbolNano" Then
                            SymbolFigure.intType = 51
                        ElseIf strZykType = "zktLine" Then
                            SymbolFigure.intType = 25
                        ElseIf strZykType = "zktPicture" Then
                            ' Picture symbols are given frmMain.leadSub as their image source.
                            SymbolFigure.intType = 18
                            SymbolFigure.leadLoad = frmMain.leadSub
                        ElseIf strZykType = "zktText" Then
                            SymbolFigure.intType = 26
                        ElseIf strZykType = "zktSymbolMainUnit" Then
                            SymbolFigure.intType = 27
                        ElseIf strZykType = "zktSymbolMainUnit2" Then
                            SymbolFigure.intType = 28
                        ElseIf strZykType = "zktSymbolJUnit" Then
                            SymbolFigure.intType = 42
                        ElseIf strZykType = "zktSymbolHoodSp" Then
                            SymbolFigure.intType = 29
                        ElseIf strZykType = "zktSymbolHoodEx" Then
                            SymbolFigure.intType = 30
                        ElseIf strZykType = "zktSymbolVentBox" Then
                            SymbolFigure.intType = 31
                        ElseIf strZykType = "zktSymbolYKan" Then
                            SymbolFigure.intType = 32
                        ElseIf strZykType = "zktSymbolTYKan" Then
                            SymbolFigure.intType = 54
                        ElseIf strZykType = "zktSymbolKKan" Then
                            SymbolFigure.intType = 48

                        ElseIf strZykType = "zktSymbolFloorConnO" Then
                            SymbolFigure.intType = 34
                        ElseIf strZykType = "zktSymbolFloorConnI" Then
                            SymbolFigure.intType = 35
                        ElseIf strZykType = "zktSymbolAirOut" Then
                            SymbolFigure.intType = 36
                        ElseIf strZykType = "zktSymbolAirIn" Then
                            SymbolFigure.intType = 37
                        ElseIf strZykType = "zktSymbolAirOut2" Then
                            SymbolFigure.intType = 38
                        ElseIf strZykType = "zktSymbolAirIn2" Then
                            SymbolFigure.intType = 39
                        ElseIf strZykType = "zktSymbolAirOut3" Then
                            SymbolFigure.intType = 40
                        ElseIf strZykType = "zktSymbolAirIn3" Then
                            SymbolFigure.intType = 41
                        ElseIf strZykType = "zktSymbolChanber" Then
                            SymbolFigure.intType = 33
                            ' For chambers, the matched string is split again and field 10 selects
                            ' the proportions. When the string has exactly 10 fields, 5 is used,
                            ' which matches no case and changes nothing. Case 41 gives lngValue7 =
                            ' lngValue5 times 700/530, e.g. 530 becomes 700; 42 to 47 keep it
                            ' equal to the width; 70 to 75 change no symbol value.
                            intSplitCnt = SplitStringByDelimiter(SymbolFigure.strStrings, strLineArr, ",")
                            intCnt = 0
                            If intSplitCnt = 10 Then
                                intCnt = 5
                            Else
                                intCnt = CShort(strLineArr(10))
                            End If

                            '1:0002895: Ｃ３次改造要望リストNo.22　2005/06/18 start
                            intSizeWA = 0
                            intSizeWB = 0
                            Select Case intCnt
                                Case 41
                                    intSizeWA = 530
                                    intSizeWB = 700
                                    SymbolFigure.lngValue7 = CInt(SymbolFigure.lngValue5 * (intSizeWB / intSizeWA))
                                Case 42, 43, 44, 45, 46, 47
                                    intSizeWA = 750
                                    intSizeWB = 750
                                    SymbolFigure.lngValue7 = CInt(SymbolFigure.lngValue5 * (intSizeWB / intSizeWA))
                                Case 70, 71, 72, 73, 74, 75
                                    intSizeWA = 600

                            End Select

                        ElseIf strZykType = "zktBezier" Then
                            SymbolFigure.intType = 43
                        ElseIf strZykType = "zktRangeArea" Then
                            SymbolFigure.intType = 44
                        ElseIf strZykType = "zktRatio" Then
                            SymbolFigure.intType = 45
                        ElseIf strZykType = "zktBezier3" Then
                            SymbolFigure.intType = 46
                        ElseIf strZykType = "zktSymbolDuctConn" Then
                            SymbolFigure.intType = 49
                        ElseIf strZykType = "zktSymbolDamper" Then
                            SymbolFigure.intType = 50

                        ElseIf strZykType = "zktSymbolSBox" Then
                            SymbolFigure.intType = 59
                        ElseIf strZykType = "zktSymbolRoofUnit" Then
                            SymbolFigure.intType = 61
                        ElseIf strZykType = "zktSymbolPACUnit" Then
                            SymbolFigure.intType = 63
                        End If
                        ' Types 40 and 41 take lngKigouPos from the matched row's KigouPos column.
                        If SymbolFigure.intType = 40 Or SymbolFigure.intType = 41 Then
                            SymbolFigure.lngKigouPos = CIntSafty(gdbRD!KigouPos.ToString)
                        End If

                        ' Only the first matching tblZukeiD row is used; later rows with the same
                        ' key are ignored.
                        Exit While
                    End If
                End If
            End While
            ' The drawing-table reader is closed before any further processing, whether or not a
            ' row matched.
            gdbRD.Close()
            ' Types 38 and 39 whose string has a twelfth field equal to "ZEN" are moved to lngY1
            ' plus c2bY(16). The move is skipped when lngValue7 is 1, which the code assignments
            ' above give to codes 31 and 41.
            If SymbolFigure.intType = 38 Or SymbolFigure.intType = 39 Then
                Dim strWork() As String

                ReDim strWork(-1)
                If SymbolFigure.lngValue7 = 1 Then
                Else
                    intResult = SplitStringByDelimiter(SymbolFigure.strStrings, strWork, ",")
                    If intResult > 11 Then
                        If strWork(11) = "ZEN" Then
                            '2:0004413: Ａ3次改造 2013.11.26 start
                            SymbolFigure.lngValue2 = lngY1 + c2bY(16)
                            '2:0004413: Ａ3次改造 2013.11.26 end
                        End If
                    End If
                End If
            End If
            ' Draws the equipment symbol with all the geometry collected above onto the bitmap
            ' through h.
            SymbolFigure.Draw(h)
        End If
SymbolLabelDuct_Exit:
        ' Releases the DC taken from leadPicturePaste. The GoTo for "SW" rows also lands here, so
        ' the DC is released on that path as well.
        Call leadPicturePaste.ReleaseClientDC()

        If mintPictStatus = 1 Then
            If strPictFile = "" Then
                If flexKikiList(flexKikiList.Row, 24) = "ﾀﾞｸﾄ" Then
                Else
                End If
            End If
        End If
    End Sub
End Class
