' Builds the caption text for a duct part's label box from a part number. The result is either a
' number line and a name line, or the name line alone, and each line ends in vbCrLf. The number is
' first cut down to a two- or three-character code, and a flag is set when that code is in the
' listed set. The code then goes to SetHinmei_L, GetKikiFlg_N and GetHinban_P to get the name, the
' device flag and the shown number. A recognised code, or a device flag that IsTY accepts, brings
' back the full original number for display. Because the number is passed ByRef, the caller's
' variable ends up holding the last value assigned here.
Partial Module basZumen

    '----------------------------------------------------------------------
    '機能      : 部材品番に設定するための文字列のリターンメソッド 
    '                                                                     
    '引数      : strBuHinban      IN 部材品番                     
    '                                                                     
    '返り値    : 文字
    '----------------------------------------------------------------------
    Public Function GetLabelBoxCaptionForDuctBuzai(ByRef strBuHinban As String) As String

        ' Name text for the caption's second line, or its only line; it stays empty when the
        ' trimmed number is blank.
        Dim strHinmei_L As String
        ' Starts at 0 so that a blank number, which skips GetKikiFlg_N, still passes 0 to
        ' IsSizen_Kamati at the end.
        Dim intKikiFlg_N As Integer = 0
        ' Unchanged copy of the number as passed in. The three-character check and both restore
        ' steps read it because strBuHinban is overwritten in between.
        Dim strHinban_P As String
        ' Set to 1 once the number matches a listed code and never set back to 0. With a value of
        ' 1 and six or fewer trimmed characters, the caption drops the number line unless the FY-
        ' or IsSizen_Kamati branch applies first.
        Dim intTrueflg As Short

        strHinmei_L = ""
        strHinban_P = strBuHinban
        intTrueflg = 0

        '品番種類の判定（頭2桁）
        If Len(Trim(strBuHinban)) > 2 And Len(Trim(strBuHinban)) <= 7 Then
            ' The match uses the first two raw characters, so a number such as "D10" or "N45" is
            ' caught by "D1" or "N4" here; the three-character check below then keeps the longer code.
            Select Case strBuHinban.Substring(0, 2)
                Case "D0", "D1", "D2", "D3", "D4",
                     "F0", "F1", "F2", "F3",
                     "H1",
                     "N0", "N1", "N2", "N3", "N4",
                     "S0", "S1",
                     "X0", "X1",
                     "Y0", "Y1", "Y2", "Y3",
                     "Z0"
                    ' Any listed prefix sets the flag and cuts the number to two characters; the
                    ' check that follows decides whether a third character belongs to the code.
                    intTrueflg = 1
                    strBuHinban = strBuHinban.Substring(0, 2)
                ' These later groups set the same flag and make the same two-character cut as the
                ' first group.
                Case "D5", "D6", "D7", "D8", "D9"
                    intTrueflg = 1
                    strBuHinban = strBuHinban.Substring(0, 2)
                Case "D10", "D11", "D12", "D13", "D14", "D15"
                    intTrueflg = 1
                    strBuHinban = strBuHinban.Substring(0, 3)
                Case "N5", "N6", "N7", "N8", "N9"
                    intTrueflg = 1
                    strBuHinban = strBuHinban.Substring(0, 2)
                Case "N10", "N11", "N12", "N13", "N14", "N15"
                    intTrueflg = 1
                    strBuHinban = strBuHinban.Substring(0, 3)
                Case "F4", "F5", "F6", "F7", "F8", "F9"
                    intTrueflg = 1
                    strBuHinban = strBuHinban.Substring(0, 2)
                Case "F10", "F11", "F12", "F13", "F14", "F15"
                    intTrueflg = 1
                    strBuHinban = strBuHinban.Substring(0, 3)
                Case "H0", "H2", "H3", "H4", "H5", "H6", "H7", "H8", "H9"
                    intTrueflg = 1
                    strBuHinban = strBuHinban.Substring(0, 2)
                Case "H10", "H11", "H12", "H13", "H14", "H15"
                    intTrueflg = 1
                    strBuHinban = strBuHinban.Substring(0, 3)
                Case "S2", "S3", "S4", "S5", "S6", "S7", "S8", "S9"
                    intTrueflg = 1
                    strBuHinban = strBuHinban.Substring(0, 2)
                Case "S10", "S11", "S12", "S13", "S14", "S15"
                    intTrueflg = 1
                    strBuHinban = strBuHinban.Substring(0, 3)
                Case "W0", "W1", "W2", "W3", "W4", "W5", "W6", "W7", "W8", "W9"
                    intTrueflg = 1
                    strBuHinban = strBuHinban.Substring(0, 2)
                Case "W10", "W11", "W12", "W13", "W14", "W15"
                    intTrueflg = 1
                    strBuHinban = strBuHinban.Substring(0, 3)
                Case "X2", "X3", "X4", "X5", "X6", "X7", "X8", "X9"
                    intTrueflg = 1
                    strBuHinban = strBuHinban.Substring(0, 2)
                Case "X10", "X11", "X12", "X13", "X14", "X15"
                    intTrueflg = 1
                    strBuHinban = strBuHinban.Substring(0, 3)
                Case "Z1", "Z2", "Z3", "Z4", "Z5", "Z6", "Z7", "Z8", "Z9"
                    intTrueflg = 1
                    strBuHinban = strBuHinban.Substring(0, 2)
                Case "Z10", "Z11", "Z12", "Z13", "Z14", "Z15"
                    intTrueflg = 1
                    strBuHinban = strBuHinban.Substring(0, 3)
                Case "C0", "C1", "C2"
                    intTrueflg = 1
                    strBuHinban = strBuHinban.Substring(0, 2)
                Case "B1"
                    intTrueflg = 1
                    strBuHinban = strBuHinban.Substring(0, 2)
                Case "A0", "A1"
                    intTrueflg = 1
                    strBuHinban = strBuHinban.Substring(0, 2)
            End Select

            ' Only a recognised prefix gets the three-character check; an unrecognised number
            ' keeps its full raw form and the flag stays 0.
            If intTrueflg = 1 Then
                ' Takes three characters from the saved original. The outer length check
                ' guarantees at least three trimmed, and so at least three raw, characters.
                strBuHinban = strHinban_P.Substring(0, 3)
                Select Case strBuHinban.Substring(0, 3)
                    ' Example: "D15XYZ" matched "D1" above, its first three characters "D15" match
                    ' here and are kept; "N45" matched "N4" above and is kept whole from the N31
                    ' to N50 list.
                    Case "D10", "D11", "D12", "D13", "D14", "D15"
                        intTrueflg = 1
                        strBuHinban = strBuHinban.Substring(0, 3)
                    Case "N10", "N11", "N12", "N13", "N14", "N15"
                        intTrueflg = 1
                        strBuHinban = strBuHinban.Substring(0, 3)
                    Case "F10", "F11", "F12", "F13", "F14", "F15"
                        intTrueflg = 1
                        strBuHinban = strBuHinban.Substring(0, 3)
                    Case "H10", "H11", "H12", "H13", "H14", "H15"
                        intTrueflg = 1
                        strBuHinban = strBuHinban.Substring(0, 3)
                    Case "S10", "S11", "S12", "S13", "S14", "S15"
                        intTrueflg = 1
                        strBuHinban = strBuHinban.Substring(0, 3)
                    Case "W10", "W11", "W12", "W13", "W14", "W15"
                        intTrueflg = 1
                        strBuHinban = strBuHinban.Substring(0, 3)
                    Case "X10", "X11", "X12", "X13", "X14", "X15"
                        intTrueflg = 1
                        strBuHinban = strBuHinban.Substring(0, 3)
                    Case "Z10", "Z11", "Z12", "Z13", "Z14", "Z15"
                        intTrueflg = 1
                        strBuHinban = strBuHinban.Substring(0, 3)
                    ' Codes 16 to 30 reach this check through their prefixes D1, D2 and D3 (and
                    ' likewise for the other letters) in the first match.
                    Case "D16", "D17", "D18", "D19",
                         "D20", "D21", "D22", "D23", "D24", "D25", "D26", "D27", "D28", "D29",
                         "D30"
                        intTrueflg = 1
                        strBuHinban = strBuHinban.Substring(0, 3)
                    Case "N16", "N17", "N18", "N19",
                         "N20", "N21", "N22", "N23", "N24", "N25", "N26", "N27", "N28", "N29",
                         "N30"
                        intTrueflg = 1
                        strBuHinban = strBuHinban.Substring(0, 3)
                    ' Only the letter N runs up to 50; "N31" to "N50" arrive through the N3, N4
                    ' and N5 prefixes.
                    Case "N31", "N32", "N33", "N34", "N35", "N36", "N37", "N38", "N39",
                         "N40", "N41", "N42", "N43", "N44", "N45", "N46", "N47", "N48", "N49",
                         "N50"
                        intTrueflg = 1
                        strBuHinban = strBuHinban.Substring(0, 3)
                    Case "H16", "H17", "H18", "H19",
                         "H20", "H21", "H22", "H23", "H24", "H25", "H26", "H27", "H28", "H29",
                         "H30"
                        intTrueflg = 1
                        strBuHinban = strBuHinban.Substring(0, 3)
                    Case "F16", "F17", "F18", "F19",
                         "F20", "F21", "F22", "F23", "F24", "F25", "F26", "F27", "F28", "F29",
                         "F30"
                        intTrueflg = 1
                        strBuHinban = strBuHinban.Substring(0, 3)
                    Case "S16", "S17", "S18", "S19",
                         "S20", "S21", "S22", "S23", "S24", "S25", "S26", "S27", "S28", "S29",
                         "S30"
                        intTrueflg = 1
                        strBuHinban = strBuHinban.Substring(0, 3)
                    Case "W16", "W17", "W18", "W19",
                         "W20", "W21", "W22", "W23", "W24", "W25", "W26", "W27", "W28", "W29",
                         "W30"
                        intTrueflg = 1
                        strBuHinban = strBuHinban.Substring(0, 3)
                    Case "X16", "X17", "X18", "X19",
                         "X20", "X21", "X22", "X23", "X24", "X25", "X26", "X27", "X28", "X29",
                         "X30"
                        intTrueflg = 1
                        strBuHinban = strBuHinban.Substring(0, 3)
                    Case "Z16", "Z17", "Z18", "Z19",
                         "Z20", "Z21", "Z22", "Z23", "Z24", "Z25", "Z26", "Z27", "Z28", "Z29",
                         "Z30"
                        intTrueflg = 1
                        strBuHinban = strBuHinban.Substring(0, 3)
                    ' A third character outside the lists, such as "D3A", falls back to the prefix
                    ' "D3" and the flag stays 1. Prefixes A, B, C and Y have no three-character
                    ' entries, so they always land here.
                    Case Else
                        strBuHinban = strBuHinban.Substring(0, 2)
                End Select
            End If
        End If

        ' Sets the flag for numbers that were exactly two characters long, since the reduction
        ' above needs more than two. The match compares the untrimmed value, so padded input such
        ' as " D5" does not match.
        If Len(Trim(strBuHinban)) = 2 Then
            Select Case strBuHinban

                Case "D0", "D1", "D2", "D3", "D4",
                     "F0", "F1", "F2", "F3",
                     "H1",
                     "N0", "N1", "N2", "N3", "N4",
                     "S0", "S1",
                     "X0", "X1",
                     "Y0", "Y1", "Y2", "Y3",
                     "Z0"
                    intTrueflg = 1
                Case "C0", "C1", "C2"
                    intTrueflg = 1
                Case "B1"
                    intTrueflg = 1
                Case "D5", "D6", "D7", "D8", "D9"
                    intTrueflg = 1
                Case "N5", "N6", "N7", "N8", "N9"
                    intTrueflg = 1
                Case "F4", "F5", "F6", "F7", "F8", "F9"
                    intTrueflg = 1
                Case "H0", "H2", "H3", "H4", "H5", "H6", "H7", "H8", "H9"
                    intTrueflg = 1
                Case "S2", "S3", "S4", "S5", "S6", "S7", "S8", "S9"
                    intTrueflg = 1
                Case "W0", "W1", "W2", "W3", "W4", "W5", "W6", "W7", "W8", "W9"
                    intTrueflg = 1
                Case "X2", "X3", "X4", "X5", "X6", "X7", "X8", "X9"
                    intTrueflg = 1
                Case "Z1", "Z2", "Z3", "Z4", "Z5", "Z6", "Z7", "Z8", "Z9"
                    intTrueflg = 1
                Case "A0", "A1"
                    intTrueflg = 1
            End Select
        End If

        ' The same exact-match test for three-character values; a value reduced above already has
        ' the flag at 1, so this check can only set it, never clear it.
        If Len(Trim(strBuHinban)) = 3 Then
            Select Case strBuHinban

                Case "D10", "D11", "D12", "D13", "D14", "D15"
                    intTrueflg = 1
                Case "N10", "N11", "N12", "N13", "N14", "N15"
                    intTrueflg = 1
                Case "F10", "F11", "F12", "F13", "F14", "F15"
                    intTrueflg = 1
                Case "H10", "H11", "H12", "H13", "H14", "H15"
                    intTrueflg = 1
                Case "S10", "S11", "S12", "S13", "S14", "S15"
                    intTrueflg = 1
                Case "W10", "W11", "W12", "W13", "W14", "W15"
                    intTrueflg = 1
                Case "X10", "X11", "X12", "X13", "X14", "X15"
                    intTrueflg = 1
                Case "Z10", "Z11", "Z12", "Z13", "Z14", "Z15"
                    intTrueflg = 1
                Case "D16", "D17", "D18", "D19",
                     "D20", "D21", "D22", "D23", "D24", "D25", "D26", "D27", "D28", "D29",
                     "D30"
                    intTrueflg = 1
                Case "N16", "N17", "N18", "N19",
                     "N20", "N21", "N22", "N23", "N24", "N25", "N26", "N27", "N28", "N29",
                     "N30"
                    intTrueflg = 1
                Case "N31", "N32", "N33", "N34", "N35", "N36", "N37", "N38", "N39",
                     "N40", "N41", "N42", "N43", "N44", "N45", "N46", "N47", "N48", "N49",
                     "N50"
                    intTrueflg = 1
                Case "H16", "H17", "H18", "H19",
                     "H20", "H21", "H22", "H23", "H24", "H25", "H26", "H27", "H28", "H29",
                     "H30"
                    intTrueflg = 1
                Case "F16", "F17", "F18", "F19",
                     "F20", "F21", "F22", "F23", "F24", "F25", "F26", "F27", "F28", "F29",
                     "F30"
                    intTrueflg = 1
                Case "S16", "S17", "S18", "S19",
                     "S20", "S21", "S22", "S23", "S24", "S25", "S26", "S27", "S28", "S29",
                     "S30"
                    intTrueflg = 1
                Case "W16", "W17", "W18", "W19",
                     "W20", "W21", "W22", "W23", "W24", "W25", "W26", "W27", "W28", "W29",
                     "W30"
                    intTrueflg = 1
                Case "X16", "X17", "X18", "X19",
                     "X20", "X21", "X22", "X23", "X24", "X25", "X26", "X27", "X28", "X29",
                     "X30"
                    intTrueflg = 1
                Case "Z16", "Z17", "Z18", "Z19",
                     "Z20", "Z21", "Z22", "Z23", "Z24", "Z25", "Z26", "Z27", "Z28", "Z29",
                     "Z30"
                    intTrueflg = 1
            End Select
        End If

        ' A blank or all-space number skips the name and flag lookups, which leaves the name empty
        ' and the device flag at 0.
        If Trim(strBuHinban) <> "" Then
            '部材範囲名称を設定
            strHinmei_L = SetHinmei_L(strBuHinban)

            ' Only code A0 gets a fallback: when SetHinmei_L gives an empty name, the name becomes
            ' "その他".
            If strBuHinban = "A0" Then
                If strHinmei_L = "" Then
                    strHinmei_L = "その他"
                End If
            End If

            '機器フラグ_Nを取得
            intKikiFlg_N = GetKikiFlg_N(strBuHinban)

            '部材品番先頭３文字を取得
            strBuHinban = GetHinban_P(strBuHinban)

            ' The lookups above used the reduced code, but a recognised number is shown in its
            ' original full form, replacing the GetHinban_P result. Unrecognised numbers keep the
            ' GetHinban_P result.
            If intTrueflg = 1 Then
                strBuHinban = strHinban_P
            End If

            ' When IsTY returns 1 for the device flag, the original number comes back even if the
            ' flag is 0, and the fixed "T管Y管" text replaces the name.
            If IsTY(intKikiFlg_N) = 1 Then
                strBuHinban = strHinban_P
                strHinmei_L = "T管Y管"
            End If
        End If

        ' Only numbers of six trimmed characters or fewer can lose their number line; longer ones
        ' always get both lines.
        If Len(Trim(strBuHinban)) <= 6 Then

            '先頭の3文字を取り出し、FY-だった場合、
            '品番の既定の改行コードでなく、強制的に２行設定に
            '変更するため、改行コードを変える（誤検知に注意のこと）

            If AnsiLeftB(strBuHinban, 3) = "FY-" Then
                ' The AnsiLeftB test comes before every other one, so an "FY-" number keeps both
                ' lines whatever the device flag or the recognised flag holds.
                Return strBuHinban & vbCrLf & strHinmei_L & vbCrLf
            Else
                '▼上蓋かどうかの判定（キーを追加しても改行コード出力なし）▼
                If IsSizen_Kamati(intKikiFlg_N) = 1 Then
                    ' Device flags that IsSizen_Kamati accepts also keep the number line, even for
                    ' a recognised code.
                    Return strBuHinban & vbCrLf & strHinmei_L & vbCrLf
                Else
                    If intTrueflg = 0 Then
                        ' Unrecognised numbers show both lines; for example, "Q12" gives the
                        ' GetHinban_P result, vbCrLf, the name and vbCrLf.
                        Return strBuHinban & vbCrLf & strHinmei_L & vbCrLf
                    Else
                        ' Example: "D5" is recognised and restored to "D5", which has two
                        ' characters, so the caption is just the name followed by vbCrLf.
                        Return strHinmei_L & vbCrLf
                    End If
                End If
            End If
        Else
            ' Example: "D15ABCD" is recognised but has seven characters, so it returns "D15ABCD",
            ' vbCrLf, the name and vbCrLf, the same layout as an unrecognised number.
            Return strBuHinban & vbCrLf & strHinmei_L & vbCrLf
        End If

    End Function

End Module
