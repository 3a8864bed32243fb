' Builds the text of a drawing label for a duct part from its part number. The number is first
' matched against fixed tables of two- and three-character codes, and a match marks the part as
' listed and cuts the number down to that code. The cut code then drives the name lookup
' (SetHinmei_L), the kiki flag (GetKikiFlg_N) and GetHinban_P. After that, the listed flag and
' IsTY decide which number is written back through the ByRef argument. Finally the length of that
' number, an FY- prefix, IsSizen_Kamati and the listed flag choose between a number-and-name
' caption and a name-only caption.
Partial Module basZumen


    ''' <summary>
    ''' Returns the caption for a drawing label, each line ending in vbCrLf. strBuHinban is ByRef,
    ''' so the caller's variable is changed too. When it is not blank it ends as either the number
    ''' as passed in or the GetHinban_P result.
    ''' </summary>
    Public Function GetLabelBoxCaptionForDuctBuzai(ByRef strBuHinban As String) As String
        Dim strRet As String
        Dim flgTatetassiIchiran As Short
        ' Stays 0 for a blank number, yet IsSizen_Kamati still reads it when the caption is
        ' chosen.
        Dim iKikiFlg_N As Integer = 0
        ' Copy of the number exactly as passed, spaces included. It is the value restored for
        ' listed parts and T/Y pipes, because the blocks below overwrite strBuHinban.
        Dim strBuHinbanSaved As String
        Dim strHinmei As String = ""
        Dim str As String

        '※部品品番の先頭2文字

        strBuHinbanSaved = strBuHinban  'SC 1010-072 20091001

        ' 0 means the part is not in the downspout list. Any matching Case below sets it to 1. It
        ' decides whether the full number is restored and whether the number line is dropped from
        ' the caption.
        flgTatetassiIchiran = 0

        '------------------------------------------------------------------------------
        'スパイラルの縦樋使用ではなく通常の縦樋使用の場合  '### 2009/07/14
        '------------------------------------------------------------------------------
        If (Len(Trim(strBuHinban)) > 2) And (Len(Trim(strBuHinban)) <= 7) Then
            ' Takes two characters, or three when the third is a digit. For example, "N3-50" gives
            ' "N3", while "D123" gives "D12" and is then cut to "D12" by the D10 to D15 case.
            str = strBuHinban.Substring(0, 2)
            ' Substring and Chars index the untrimmed string, so a leading space shifts the code.
            ' The trimmed length being over 2 guarantees at least three characters, which keeps
            ' Chars(2) in range.
            If Char.IsDigit(strBuHinban.Chars(2)) Then
                str = strBuHinban.Substring(0, 3)
            End If

            ' Only codes up to 15 are cut here. A three-character code such as "D16" matches
            ' nothing and leaves the number whole for the exact-length check below, so "D16" ends
            ' up listed but "D16-1" does not.
            Select Case (str)
            '旧方式：＊竪樋区分**コード(2／4／7桁)を取得する
            '新方式：＊竪樋区分※コード(2／4／7桁)を取得する

                Case "D0", "D1", "D2", "D3", "D4", "F0", "F1", "F2", "F3", "H1", "N0", "N1", "N2", "N3", "N4", "S0", "S1", "X0", "X1", "Y0", "Y1", "Y2", "Y3", "Z0"
                    flgTatetassiIchiran = 1
                    ' Cuts the number to its two-character base code so the name lookup works on
                    ' it. For example, "N3-50" becomes "N3".
                    strBuHinban = strBuHinban.Substring(0, 2)

                Case "D5", "D6", "D7", "D8", "D9"
                    flgTatetassiIchiran = 1
                    strBuHinban = strBuHinban.Substring(0, 2)

                ' Three-character codes keep all three characters, so "D10-5" becomes "D10" and
                ' also passes through the three-character tables below.
                Case "D10", "D11", "D12", "D13", "D14", "D15"
                    flgTatetassiIchiran = 1
                    strBuHinban = strBuHinban.Substring(0, 3)

                Case "N5", "N6", "N7", "N8", "N9"
                    flgTatetassiIchiran = 1
                    strBuHinban = strBuHinban.Substring(0, 2)

                Case "N10", "N11", "N12", "N13", "N14", "N15"
                    flgTatetassiIchiran = 1
                    strBuHinban = strBuHinban.Substring(0, 3)

                Case "F4", "F5", "F6", "F7", "F8", "F9"
                    flgTatetassiIchiran = 1
                    strBuHinban = strBuHinban.Substring(0, 2)

                Case "F10", "F11", "F12", "F13", "F14", "F15"
                    flgTatetassiIchiran = 1
                    strBuHinban = strBuHinban.Substring(0, 3)

                Case "H0", "H2", "H3", "H4", "H5", "H6", "H7", "H8", "H9"
                    flgTatetassiIchiran = 1
                    strBuHinban = strBuHinban.Substring(0, 2)
                Case "H10", "H11", "H12", "H13", "H14", "H15"
                    flgTatetassiIchiran = 1
                    strBuHinban = strBuHinban.Substring(0, 3)

                Case "S2", "S3", "S4", "S5", "S6", "S7", "S8", "S9"
                    flgTatetassiIchiran = 1
                    strBuHinban = strBuHinban.Substring(0, 2)
                Case "S10", "S11", "S12", "S13", "S14", "S15"
                    flgTatetassiIchiran = 1
                    strBuHinban = strBuHinban.Substring(0, 3)

                Case "W0", "W1", "W2", "W3", "W4", "W5", "W6", "W7", "W8", "W9"
                    flgTatetassiIchiran = 1
                    strBuHinban = strBuHinban.Substring(0, 2)
                Case "W10", "W11", "W12", "W13", "W14", "W15"
                    flgTatetassiIchiran = 1
                    strBuHinban = strBuHinban.Substring(0, 3)

                Case "X2", "X3", "X4", "X5", "X6", "X7", "X8", "X9"
                    flgTatetassiIchiran = 1
                    strBuHinban = strBuHinban.Substring(0, 2)
                Case "X10", "X11", "X12", "X13", "X14", "X15"
                    flgTatetassiIchiran = 1
                    strBuHinban = strBuHinban.Substring(0, 3)

                Case "Z1", "Z2", "Z3", "Z4", "Z5", "Z6", "Z7", "Z8", "Z9"
                    flgTatetassiIchiran = 1
                    strBuHinban = strBuHinban.Substring(0, 2)
                Case "Z10", "Z11", "Z12", "Z13", "Z14", "Z15"
                    flgTatetassiIchiran = 1
                    strBuHinban = strBuHinban.Substring(0, 3)

                ' The C, B and A codes have only two-character rows. "A12" takes the
                ' three-character path and matches nothing, so it stays unlisted and uncut.
                Case "C0", "C1", "C2"  '2009/7/31
                    flgTatetassiIchiran = 1
                    strBuHinban = strBuHinban.Substring(0, 2)

                Case "B1"  '### 2009/10/23
                    flgTatetassiIchiran = 1
                    strBuHinban = strBuHinban.Substring(0, 2)

                Case "A0", "A1"  '### 2009/10/23
                    flgTatetassiIchiran = 1
                    strBuHinban = strBuHinban.Substring(0, 2)
            End Select
        End If

        '------------------------------------------------------------------------------
        '３桁取り出し(D10 - Z30まで)  '### 2010/09/14
        '------------------------------------------------------------------------------

        If (Len(Trim(strBuHinban)) = 3) Then
            ' Checks the value the first block left behind. A number already cut to two characters
            ' skips this block.
            Dim str_3 As String = strBuHinban.Substring(0, 3)

            ' Any number this block sees that the first block did not cut must be exactly three
            ' characters as passed in. The rows for 16 to 30 (N up to 50) are reached only that
            ' way.
            Select Case (str_3)
                Case "D10", "D11", "D12", "D13", "D14", "D15"
                    flgTatetassiIchiran = 1
                    strBuHinban = strBuHinban.Substring(0, 3)

                Case "N10", "N11", "N12", "N13", "N14", "N15"
                    flgTatetassiIchiran = 1
                    strBuHinban = strBuHinban.Substring(0, 3)

                Case "F10", "F11", "F12", "F13", "F14", "F15"
                    flgTatetassiIchiran = 1
                    strBuHinban = strBuHinban.Substring(0, 3)

                Case "H10", "H11", "H12", "H13", "H14", "H15"
                    flgTatetassiIchiran = 1
                    strBuHinban = strBuHinban.Substring(0, 3)

                Case "S10", "S11", "S12", "S13", "S14", "S15"
                    flgTatetassiIchiran = 1
                    strBuHinban = strBuHinban.Substring(0, 3)

                Case "W10", "W11", "W12", "W13", "W14", "W15"
                    flgTatetassiIchiran = 1
                    strBuHinban = strBuHinban.Substring(0, 3)

                Case "X10", "X11", "X12", "X13", "X14", "X15"
                    flgTatetassiIchiran = 1
                    strBuHinban = strBuHinban.Substring(0, 3)

                Case "Z10", "Z11", "Z12", "Z13", "Z14", "Z15"
                    flgTatetassiIchiran = 1
                    strBuHinban = strBuHinban.Substring(0, 3)

                Case "D16", "D17", "D18", "D19", "D20", "D21", "D22", "D23", "D24", "D25", "D26", "D27", "D28", "D29", "D30"
                    flgTatetassiIchiran = 1
                    ' Cutting to three characters here only removes trailing spaces. For example,
                    ' "D16 " becomes "D16".
                    strBuHinban = strBuHinban.Substring(0, 3)

                Case "N16", "N17", "N18", "N19", "N20", "N21", "N22", "N23", "N24", "N25", "N26", "N27", "N28", "N29", "N30", "N31", "N32", "N33", "N34", "N35", "N36", "N37", "N38", "N39", "N40", "N41", "N42", "N43", "N44", "N45", "N46", "N47", "N48", "N49", "N50"
                    flgTatetassiIchiran = 1
                    strBuHinban = strBuHinban.Substring(0, 3)
                Case "H16", "H17", "H18", "H19", "H20", "H21", "H22", "H23", "H24", "H25", "H26", "H27", "H28", "H29", "H30"
                    flgTatetassiIchiran = 1
                    strBuHinban = strBuHinban.Substring(0, 3)

                Case "F16", "F17", "F18", "F19", "F20", "F21", "F22", "F23", "F24", "F25", "F26", "F27", "F28", "F29", "F30"
                    flgTatetassiIchiran = 1
                    strBuHinban = strBuHinban.Substring(0, 3)
                Case "S16", "S17", "S18", "S19", "S20", "S21", "S22", "S23", "S24", "S25", "S26", "S27", "S28", "S29", "S30"
                    flgTatetassiIchiran = 1
                    strBuHinban = strBuHinban.Substring(0, 3)
                Case "W16", "W17", "W18", "W19", "W20", "W21", "W22", "W23", "W24", "W25", "W26", "W27", "W28", "W29", "W30"
                    flgTatetassiIchiran = 1
                    strBuHinban = strBuHinban.Substring(0, 3)
                Case "X16", "X17", "X18", "X19", "X20", "X21", "X22", "X23", "X24", "X25", "X26", "X27", "X28", "X29", "X30"
                    flgTatetassiIchiran = 1
                    strBuHinban = strBuHinban.Substring(0, 3)

                Case "Z16", "Z17", "Z18", "Z19", "Z20", "Z21", "Z22", "Z23", "Z24", "Z25", "Z26", "Z27", "Z28", "Z29", "Z30"
                    flgTatetassiIchiran = 1
                    strBuHinban = strBuHinban.Substring(0, 3)
            End Select
        End If

        '------------------------------------------------------------------------------
        '２桁の部品品番が竪樋一覧の対象か
        '------------------------------------------------------------------------------
        If (Len(Trim(strBuHinban)) = 2) Then

            ' Also catches numbers passed in as exactly two characters, which the first block
            ' never sees.
            Dim str_2 As String = strBuHinban

            ' Compares the untrimmed value, so "D1 " with a trailing space passes the trimmed
            ' length test but matches no row and stays unlisted.
            Select Case (str_2)
                ' These rows repeat the first block's two-character rows, so a number the first
                ' block cut is flagged again here with no change.
                Case "D0", "D1", "D2", "D3", "D4", "F0", "F1", "F2", "F3", "H1", "N0", "N1", "N2", "N3", "N4", "S0", "S1", "X0", "X1", "Y0", "Y1", "Y2", "Y3", "Z0"
                    flgTatetassiIchiran = 1
                Case "C0", "C1", "C2"
                    flgTatetassiIchiran = 1
                Case "B1"
                    flgTatetassiIchiran = 1
                Case "D5", "D6", "D7", "D8", "D9"
                    flgTatetassiIchiran = 1
                Case "N5", "N6", "N7", "N8", "N9"
                    flgTatetassiIchiran = 1
                Case "F4", "F5", "F6", "F7", "F8", "F9"
                    flgTatetassiIchiran = 1
                Case "H0", "H2", "H3", "H4", "H5", "H6", "H7", "H8", "H9"
                    flgTatetassiIchiran = 1
                Case "S2", "S3", "S4", "S5", "S6", "S7", "S8", "S9"
                    flgTatetassiIchiran = 1
                Case "W0", "W1", "W2", "W3", "W4", "W5", "W6", "W7", "W8", "W9"
                    flgTatetassiIchiran = 1
                Case "X2", "X3", "X4", "X5", "X6", "X7", "X8", "X9"
                    flgTatetassiIchiran = 1
                Case "Z1", "Z2", "Z3", "Z4", "Z5", "Z6", "Z7", "Z8", "Z9"
                    flgTatetassiIchiran = 1
                Case "A0", "A1"
                    flgTatetassiIchiran = 1
            End Select
        End If

        '------------------------------------------------------------------------------
        '３桁の部品品番が竪樋一覧の対象か
        '------------------------------------------------------------------------------

        If (Len(Trim(strBuHinban)) = 3) Then

            ' Sees only numbers that are still three characters at this point.
            Dim str_3 As String = strBuHinban

            Select Case (str_3)
                Case "D10", "D11", "D12", "D13", "D14", "D15"
                    flgTatetassiIchiran = 1
                Case "N10", "N11", "N12", "N13", "N14", "N15"
                    flgTatetassiIchiran = 1
                Case "F10", "F11", "F12", "F13", "F14", "F15"
                    flgTatetassiIchiran = 1
                Case "H10", "H11", "H12", "H13", "H14", "H15"
                    flgTatetassiIchiran = 1
                Case "S10", "S11", "S12", "S13", "S14", "S15"
                    flgTatetassiIchiran = 1
                Case "W10", "W11", "W12", "W13", "W14", "W15"
                    flgTatetassiIchiran = 1
                Case "X10", "X11", "X12", "X13", "X14", "X15"
                    flgTatetassiIchiran = 1
                Case "Z10", "Z11", "Z12", "Z13", "Z14", "Z15"
                    flgTatetassiIchiran = 1
                Case "D16", "D17", "D18", "D19", "D20", "D21", "D22", "D23", "D24", "D25", "D26", "D27", "D28", "D29", "D30"
                    flgTatetassiIchiran = 1
                Case "N16", "N17", "N18", "N19", "N20", "N21", "N22", "N23", "N24", "N25", "N26", "N27", "N28", "N29", "N30", "N31", "N32", "N33", "N34", "N35", "N36", "N37", "N38", "N39", "N40", "N41", "N42", "N43", "N44", "N45", "N46", "N47", "N48", "N49", "N50"
                    flgTatetassiIchiran = 1
                Case "H16", "H17", "H18", "H19", "H20", "H21", "H22", "H23", "H24", "H25", "H26", "H27", "H28", "H29", "H30"
                    flgTatetassiIchiran = 1
                Case "F16", "F17", "F18", "F19", "F20", "F21", "F22", "F23", "F24", "F25", "F26", "F27", "F28", "F29", "F30"
                    flgTatetassiIchiran = 1
                Case "S16", "S17", "S18", "S19", "S20", "S21", "S22", "S23", "S24", "S25", "S26", "S27", "S28", "S29", "S30"
                    flgTatetassiIchiran = 1
                Case "W16", "W17", "W18", "W19", "W20", "W21", "W22", "W23", "W24", "W25", "W26", "W27", "W28", "W29", "W30"
                    flgTatetassiIchiran = 1
                Case "X16", "X17", "X18", "X19", "X20", "X21", "X22", "X23", "X24", "X25", "X26", "X27", "X28", "X29", "X30"
                    flgTatetassiIchiran = 1
                Case "Z16", "Z17", "Z18", "Z19", "Z20", "Z21", "Z22", "Z23", "Z24", "Z25", "Z26", "Z27", "Z28", "Z29", "Z30"
                    flgTatetassiIchiran = 1
            End Select

        End If

        ' A blank number skips every lookup. strHinmei then stays "" and iKikiFlg_N stays 0, so
        ' the caption falls to the number-and-name branch with an empty name.
        If Len(Trim(strBuHinban)) <> 0 Then
            ' The lookup uses the cut base code, not the full number.
            strHinmei = SetHinmei_L(strBuHinban)

            'CRからAについて255mmのハイサイドYSTの指定で
            '"その他"と表示されるため
            If strBuHinban = "A0" Then
                ' The fallback is used only when the lookup found nothing. A name found for "A0"
                ' is kept.
                If strHinmei = "" Then
                    ' Reached only when the cut code is exactly "A0", for example from "A0-255".
                    ' An "A1" with no name found keeps an empty name.
                    strHinmei = "その他"
                End If
            End If

            ' The flag is read from the base code before GetHinban_P replaces strBuHinban.
            iKikiFlg_N = GetKikiFlg_N(strBuHinban)
            ' This result survives only for parts that are neither in the list nor T/Y pipes.
            ' Otherwise it is overwritten just below.
            strBuHinban = GetHinban_P(strBuHinban)

            ' Both restores must come after GetHinban_P, which would otherwise overwrite the
            ' original number again.
            If (flgTatetassiIchiran = 1) Then
                ' Listed parts show the number exactly as passed in, untrimmed, not the
                ' GetHinban_P form.
                strBuHinban = strBuHinbanSaved  'SC 1010-072
            End If

            'T管、Y管の場合
            If IsTY(iKikiFlg_N) = 1 Then
                ' T/Y pipes get the original number and this fixed name whether or not they are
                ' listed, replacing the SetHinmei_L name and the A0 fallback.
                strBuHinban = strBuHinbanSaved
                strHinmei = "T管Y管"
            End If

        End If

        ' Length is taken after Trim. Numbers longer than 6 characters always show both number and
        ' name.
        If Len(Trim(strBuHinban)) <= 6 Then

            'YY-03785 950改修 ver1.9.5.4 2016/09/01
            If AnsiLeftB(strBuHinban, 3) = "FY-" Then
                ' Because of the branch order, FY- numbers and IsSizen_Kamati parts show number
                ' and name even when listed. Only a listed part that passes neither test gets the
                ' name alone.
                strRet = strBuHinban & vbCrLf & strHinmei & vbCrLf
            ElseIf IsSizen_Kamati(iKikiFlg_N) = 1 Then
                strRet = strBuHinban & vbCrLf & strHinmei & vbCrLf
            ElseIf flgTatetassiIchiran = 0 Then
                strRet = strBuHinban & vbCrLf & strHinmei & vbCrLf
            Else
                ' Single line holding the name only. For a listed part the number is not shown.
                strRet = strHinmei & vbCrLf
            End If

        Else

            ' A listed number longer than six characters, such as "N3-50AB" (cut to "N3" for the
            ' lookup, then restored), lands here and shows both lines. "N3-50", at five
            ' characters, gets the name only when IsSizen_Kamati is not 1.
            strRet = strBuHinban & vbCrLf & strHinmei & vbCrLf

        End If

        ' Every caption ends in vbCrLf. A blank number gives an empty number line and an empty
        ' name line.
        GetLabelBoxCaptionForDuctBuzai = strRet

    End Function

End Module
