' Fills the print record P_D for equipment row D_C1(intCnt), then builds its option lines in P_D2
' from the tblEstCalc rows whose Syu equals that row's Hinban. The same query runs twice: the
' first pass only counts rows to size P_D2, and the second pass fills it. Rows whose code matches
' the symbol list are not printed as lines; their codes are joined into P_D.BetuSw instead.
' gintOPTCnt ends up holding the number of P_D2 entries actually filled, and any runtime error is
' passed to ErrMsg, which decides whether execution resumes.
Partial Module basPrint

    ''' <summary>
    ''' intCnt selects the D_C1 row. It is only read, although it is passed ByRef.
    ''' </summary>
    Sub Kiki_Wk_Set_EST(ByRef intCnt As Short)
        Dim intPCSTanka As Integer

        Dim intOPTCnt As Short
        Dim intDaisu As Short
        Dim strHinban As String

        intOPTCnt = 0
        intDaisu = 0

        On Error GoTo ERR1

        ' For RoomID 460, the Keitou text also serves as the part number, the model and quantity
        ' are left blank, and all prices print as 0.
        If D_C1(intCnt).RoomID = 460 Then
            P_D.Keitou = LRString(0, 15, " ", D_C1(intCnt).Keitou)
            P_D.Hinban = D_C1(intCnt).Keitou
            P_D.keisiki = ""
            P_D.dai = "    "

            P_D.tanka = LRString(1, 11, " ", Format(0, "###,###,##0"))
            P_D.tankaDef = LRString(1, 11, " ", Format(0, "###,###,##0"))

            intPCSTanka = 0
            P_D.Kingaku = LRString(1, 11, " ", Format(0, "###,###,##0"))

            P_D.BetuSw = " "
            P_D.KyokusyoPrn = " "
        Else


            P_D.Keitou = LRString(0, 15, " ", D_C1(intCnt).Keitou)
            strHinban = Trim(D_C1(intCnt).Hinban)
            ' When the code begins with "99", P_D.Hinban is not assigned and keeps whatever value
            ' it already held.
            If AnsiLeftB(D_C1(intCnt).Hinban, 2) <> "99" Then
                P_D.Hinban = LRString(0, 16, " ", strHinban)
            End If


            P_D.keisiki = LRString(0, 40, " ", D_C1(intCnt).keisiki)

            P_D.dai = LRString(1, 4, " ", Format(D_C1(intCnt).daisu, "####"))
            P_D.tanka = LRString(1, 11, " ", Format(0, "###,###,##0"))
            P_D.tankaDef = LRString(1, 11, " ", Format(0, "###,###,##0"))

            intPCSTanka = 0
            P_D.Kingaku = LRString(1, 11, " ", Format(0, "###,###,##0"))

            P_D.BetuSw = " "
            P_D.KyokusyoPrn = " "
        End If


        'オプションがあるか調べる
        intOPTCnt = 0
        ' Apostrophes in the code are doubled so that the value stays inside the quoted SQL
        ' literal.
        gcmdEst.CommandText = "select * from tblEstCalc WHERE Syu='" _
                            & Replace(D_C1(intCnt).Hinban, "'", "''") & "' ORDER BY Syu,Hinban"
        gdbRDEst = gcmdEst.ExecuteReader
        If gdbRDEst.HasRows = False Then
        Else
            Do While gdbRDEst.Read = True
                intOPTCnt = intOPTCnt + 1
            Loop
        End If
        gdbRDEst.Close()

        gintOPTCnt = intOPTCnt
        ' ReDim with an upper bound of gintOPTCnt gives count+1 slots, so every row can be stored
        ' even when none are skipped.
        ReDim P_D2(gintOPTCnt)

        Call D_init(11)


        'EST書き換え
        Dim strEstHinban As String
        Dim intCut As Short
        Dim strPrint As String

        strEstHinban = ""
        intCut = 0

        intOPTCnt = 0

        '記号ﾁｪｯｸ
        P_D.BetuSw = ""

        ' This is the same query as the counting pass, so the filling loop sees no more rows than
        ' P_D2 was sized for.
        gcmdEst.CommandText = "select * from tblEstCalc WHERE Syu='" _
                            & Replace(D_C1(intCnt).Hinban, "'", "''") & "' ORDER BY Syu,Hinban"
        gdbRDEst = gcmdEst.ExecuteReader


        '同じコードが複数あればその数分表示
        If gdbRDEst.HasRows = False Then
        Else
            Do While gdbRDEst.Read = True
                intCut = 0
                strEstHinban = CStr(gdbRDEst.Item("Hinban").ToString)

                ' Codes of three or more characters are compared on their first two only, or on
                ' their first three when the third is a digit, e.g. "X1A" matches "X1" and "W10" stays "W10".
                If strEstHinban.Length >= 3 Then
                    If Char.IsDigit(strEstHinban(2)) Then
                        strEstHinban = strEstHinban.Substring(0, 3)
                    Else
                        strEstHinban = strEstHinban.Substring(0, 2)
                    End If
                End If


                ' A code in this list marks the row as a symbol (intCut = 2). The row then adds to
                ' BetuSw instead of producing a P_D2 line.
                Select Case strEstHinban
                    Case "X0", "Y0", "Z0", "X1", "Y1", "Y2", "Y3", "W0", "W1", "W2", "W3", "W4", "W5", "W6", "W7", "W8", "W9", _
                         "W10", "W11", "W12", "W13", "W14", "W15", "W16", "W17", "W18", "W19", "W20", "W21", "W22", "W23", "W24", "W25", "W26", "W27", "W28", "W29", "W30", _
                         "X2", "X3", "X4", "X5", "X6", "X7", "X8", "X9", "X10", "X11", "X12", "X13", "X14", "X15", "X16", "X17", "X18", "X19", "X20", "X21", _
                         "Z1", "Z2", "Z3", "Z4", "Z5", "Z6", "Z7", "Z8", "Z9", "Z10", "Z11", "Z12", "Z13", "Z14", "Z15", "Z16", "Z17", "Z18", "Z19", "Z20", "Z21", _
                         "X22", "X23", "X24", "X25", "X26", "X27", "X28", "X29", "X30", _
                         "Z22", "Z23", "Z24", "Z25", "Z26", "Z27", "Z28", "Z29", "Z30", _
                         "A0", "A1"
                        intCut = 2
                        ' The codes are joined with commas; for example, the rows X1A and W10 give
                        ' "X1,W10".
                        If P_D.BetuSw <> "" Then
                            P_D.BetuSw = P_D.BetuSw & "," & strEstHinban
                        Else
                            P_D.BetuSw = P_D.BetuSw & strEstHinban
                        End If

                End Select


                ' intOPTCnt advances only for kept rows, so P_D2 stays packed from index 0 with no
                ' gaps left by skipped symbols.
                If intCut <> 2 Then
                    P_D2(intOPTCnt).bu_hin = LRString(0, 16, " ", gdbRDEst.Item("Hinban").ToString)
                    P_D2(intOPTCnt).Bu_kei = LRString(0, 40, " ", gdbRDEst.Item("HinName").ToString)

                    strPrint = gdbRDEst.Item("Daisu").ToString

                    intDaisu = CIntSafty(strPrint)
                    P_D2(intOPTCnt).Bu_suu = LRString(1, 4, " ", Format(intDaisu, "####"))

                    Dim strHin As String
                    Dim strSep As String
                    strHin = Trim(gdbRDEst.Item("Hinban").ToString)
                    strSep = getSeparately(strHin)

                    ' For reference-price items, the price is taken from the reference list first,
                    ' then from GetTanka, then from the row's own Tanka column. Each fallback is
                    ' used only while the price is 0 or below.
                    If InStr(strSep, "参考価格") > 0 Then
                        intPCSTanka = CLngSafty(CStr(GetReferenceListTanka(strHin)))
                        If intPCSTanka <= 0 Then
                            intPCSTanka = CLngSafty(CStr(GetTanka(strHin)))
                        End If
                        If intPCSTanka <= 0 Then
                            intPCSTanka = CLngSafty(gdbRDEst.Item("Tanka").ToString)
                        End If
                        ' On this path the default and printed prices are the same, because
                        ' CalcTaskPrice is not applied.
                        P_D2(intOPTCnt).Bu_tanDef = LRString(1, 11, " ", Format(intPCSTanka, "###,###,##0"))
                        P_D2(intOPTCnt).Bu_tan = LRString(1, 11, " ", Format(intPCSTanka, "###,###,##0"))
                    Else
                        ' For ordinary items, the price comes from GetTanka, falling back to the
                        ' Tanka column when the result is 0 or below.
                        intPCSTanka = CLngSafty(CStr(GetTanka(strHin)))
                        If intPCSTanka <= 0 Then
                            intPCSTanka = CLngSafty(gdbRDEst.Item("Tanka").ToString)
                        End If
                        P_D2(intOPTCnt).Bu_tanDef = LRString(1, 11, " ", Format(intPCSTanka, "###,###,##0"))
                        ' Bu_tanDef keeps the price before adjustment, while Bu_tan and the amount
                        ' below use the value returned by CalcTaskPrice.
                        intPCSTanka = CalcTaskPrice(intPCSTanka)
                        P_D2(intOPTCnt).Bu_tan = LRString(1, 11, " ", Format(intPCSTanka, "###,###,##0"))
                    End If


                    ' The amount is the unit price times the quantity; for example, 1200 × 3
                    ' prints as "3,600".
                    P_D2(intOPTCnt).Bu_kin = LRString(1, 11, " ", Format(intPCSTanka * intDaisu, "###,###,##0"))

                    intOPTCnt = intOPTCnt + 1

                End If

            Loop
        End If

        gdbRDEst.Close()

        P_D.KyokusyoPrn = " "

        ' This replaces the count from the first pass, which included symbol rows, with the number
        ' of lines actually stored.
        gintOPTCnt = intOPTCnt

        Exit Sub
ERR1:
        ' If ErrMsg returns True, execution resumes at the statement after the failing one;
        ' otherwise the sub ends here.
        If ErrMsg(Err.Number, "Kiki_Wk_Set_EST") Then
            Resume Next
        End If

    End Sub

End Module
