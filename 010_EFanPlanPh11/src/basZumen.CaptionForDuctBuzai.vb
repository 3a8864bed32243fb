' Builds the two-line label box caption for a duct part drawing from a part number. When the
' number is short and belongs to a known family, it is cut down to a two- or three-character
' family prefix. That prefix is the key for the name lookup and the kiki flag, both done through
' helpers in the module. A flag records whether a family was recognised. The final branch uses
' that flag, an "FY-" test and the kiki flag to decide whether the number appears above the name.
' Because the parameter is ByRef, the caller's variable ends up holding the number the caption
' settled on.
Option Strict Off
Option Explicit On

Partial Module basZumen
    ''' <summary>
    ''' Returns either "number CRLF name CRLF" or just "name CRLF". strBuHinban is rewritten in
    ''' place. It becomes the untrimmed original when a family matched or IsTY reports 1, and
    ''' otherwise the value GetHinban_P returned for the lookup key. A blank value is left as it
    ''' came in.
    ''' </summary>
    Public Function GetLabelBoxCaptionForDuctBuzai(ByRef strBuHinban As String) As String
        'ラベルボックスに表示する文字列に部品品番を入れる(ダクト部材図用)
        Dim Flg_HinbanWrite As Short
        ' Holds the kiki flag from GetKikiFlg_N. False assigned below converts to 0 under Option
        ' Strict Off, so the flag stays 0 when no lookup runs.
        Dim D0_KikiFlg As Integer
        ' Untrimmed copy of the incoming number. It is needed because strBuHinban is cut down to a
        ' prefix for the lookups, and both the three-character test and the final caption need the
        ' full value back.
        Dim strTmpHinban As String
        ' Starts empty, so a blank number produces an empty name line.
        Dim D0_Hinmei As String = ""

        D0_KikiFlg = False
        strTmpHinban = strBuHinban
        Flg_HinbanWrite = 0

        ' Only trimmed lengths 3 to 7 are cut down to a prefix. A value of two characters or fewer
        ' falls through to the exact-match checks below. A value of eight or more, such as a full
        ' D0000-0000 number, is never shortened and is looked up whole with the flag left at 0.
        If Len(Trim(strBuHinban)) > 2 And Len(Trim(strBuHinban)) <= 7 Then

            Select Case strBuHinban.Substring(0, 2)
                'D0000-0000
                'D0000B-0000
                Case "D0", "D1", "D2", "D3", "D4", _
                "F0", "F1", "F2", "F3", _
                "H1", _
                "N0", "N1", "N2", "N3", "N4", _
                "S0", "S1", _
                "X0", "X1", _
                "Y0", "Y1", "Y2", "Y3", _
                "Z0"
                    ' Each case in this select sets the flag and keeps the two-character prefix.
                    ' For example, "Y1234" matches "Y1" here; the three-character test below finds
                    ' no "Y12" entry and cuts it back to "Y1".
                    Flg_HinbanWrite = 1

                    strBuHinban = strBuHinban.Substring(0, 2)

                    'D00000-0000
                Case "D5", "D6", "D7", "D8", "D9"
                    Flg_HinbanWrite = 1
                    strBuHinban = strBuHinban.Substring(0, 2)

                    'D000000-0000
                Case "D10", "D11", "D12", "D13", "D14", "D15"
                    Flg_HinbanWrite = 1
                    strBuHinban = strBuHinban.Substring(0, 3)

                    'N00000-0000
                Case "N5", "N6", "N7", "N8", "N9"
                    Flg_HinbanWrite = 1
                    strBuHinban = strBuHinban.Substring(0, 2)

                    'N000000-0000
                Case "N10", "N11", "N12", "N13", "N14", "N15"
                    Flg_HinbanWrite = 1
                    strBuHinban = strBuHinban.Substring(0, 3)

                    'F00000-0000
                Case "F4", "F5", "F6", "F7", "F8", "F9"
                    Flg_HinbanWrite = 1
                    strBuHinban = strBuHinban.Substring(0, 2)

                    'F000000-0000
                Case "F10", "F11", "F12", "F13", "F14", "F15"
                    Flg_HinbanWrite = 1
                    strBuHinban = strBuHinban.Substring(0, 3)

                    'H00000-0000
                Case "H0", "H2", "H3", "H4", "H5", "H6", "H7", "H8", "H9"
                    Flg_HinbanWrite = 1
                    strBuHinban = strBuHinban.Substring(0, 2)

                    'H000000-0000
                Case "H10", "H11", "H12", "H13", "H14", "H15"
                    Flg_HinbanWrite = 1
                    strBuHinban = strBuHinban.Substring(0, 3)

                    'S0000000-0000
                Case "S2", "S3", "S4", "S5", "S6", "S7", "S8", "S9"
                    Flg_HinbanWrite = 1
                    strBuHinban = strBuHinban.Substring(0, 2)

                    'S0000000-0000
                Case "S10", "S11", "S12", "S13", "S14", "S15"
                    Flg_HinbanWrite = 1
                    strBuHinban = strBuHinban.Substring(0, 3)

                    'W00000-0000
                Case "W0", "W1", "W2", "W3", "W4", "W5", "W6", "W7", "W8", "W9"
                    Flg_HinbanWrite = 1
                    strBuHinban = strBuHinban.Substring(0, 2)

                    'W0000000-0000
                Case "W10", "W11", "W12", "W13", "W14", "W15"
                    Flg_HinbanWrite = 1
                    strBuHinban = strBuHinban.Substring(0, 3)

                    'X00000-0000
                Case "X2", "X3", "X4", "X5", "X6", "X7", "X8", "X9"
                    Flg_HinbanWrite = 1
                    strBuHinban = strBuHinban.Substring(0, 2)

                    'X0000000-0000
                Case "X10", "X11", "X12", "X13", "X14", "X15"
                    Flg_HinbanWrite = 1
                    strBuHinban = strBuHinban.Substring(0, 3)

                    'Z00000-0000
                Case "Z1", "Z2", "Z3", "Z4", "Z5", "Z6", "Z7", "Z8", "Z9"
                    Flg_HinbanWrite = 1
                    strBuHinban = strBuHinban.Substring(0, 2)

                    'Z0000000-0000
                Case "Z10", "Z11", "Z12", "Z13", "Z14", "Z15"
                    Flg_HinbanWrite = 1
                    strBuHinban = strBuHinban.Substring(0, 3)

                    'C00000-0X00
                    'C00000-0X0
                    'C00000-00
                    'C00000-X0 
                Case "C0", "C1", "C2"
                    ' The A, B and C families have no entries in either three-character list. So
                    ' "C0123", for example, always ends as "C0" once the second select has run.
                    Flg_HinbanWrite = 1
                    strBuHinban = strBuHinban.Substring(0, 2)

                    'B1000000-0X00
                    'B1000000-0X0
                    'B1000000-00
                    'B1000000-X0 
                Case "B1"
                    Flg_HinbanWrite = 1
                    strBuHinban = strBuHinban.Substring(0, 2)

                    'A00000-0X00
                Case "A0", "A1"
                    Flg_HinbanWrite = 1
                    strBuHinban = strBuHinban.Substring(0, 2)

            End Select   'strBuHinban.Substring(0, 2)

            ' A three-character family takes precedence over a two-character match, so the
            ' original value is checked again here by its first three characters.
            If Len(strTmpHinban) >= 3 Then
                ' Restoring the original undoes the two-character cut, so the three-character test
                ' sees the full number again rather than the prefix.
                strBuHinban = strTmpHinban
                ' Example: "D10123" was cut to "D1" above and becomes "D10" here. "D1234" becomes
                ' "D12", because D12 is also listed, even though its two-character prefix had
                ' matched first.
                Select Case strBuHinban.Substring(0, 3)
                    'D000000-0000
                    Case "D10", "D11", "D12", "D13", "D14", "D15"
                        Flg_HinbanWrite = 1
                        strBuHinban = strBuHinban.Substring(0, 3)

                        'N000000-0000
                    Case "N10", "N11", "N12", "N13", "N14", "N15"
                        Flg_HinbanWrite = 1
                        strBuHinban = strBuHinban.Substring(0, 3)

                        'F000000-0000
                    Case "F10", "F11", "F12", "F13", "F14", "F15"
                        Flg_HinbanWrite = 1
                        strBuHinban = strBuHinban.Substring(0, 3)

                        'H000000-0000
                    Case "H10", "H11", "H12", "H13", "H14", "H15"
                        Flg_HinbanWrite = 1
                        strBuHinban = strBuHinban.Substring(0, 3)

                        'S000000-0000
                    Case "S10", "S11", "S12", "S13", "S14", "S15"
                        Flg_HinbanWrite = 1
                        strBuHinban = strBuHinban.Substring(0, 3)

                        'W000000-0000
                    Case "W10", "W11", "W12", "W13", "W14", "W15"
                        Flg_HinbanWrite = 1
                        strBuHinban = strBuHinban.Substring(0, 3)

                        'X000000-0000
                    Case "X10", "X11", "X12", "X13", "X14", "X15"
                        Flg_HinbanWrite = 1
                        strBuHinban = strBuHinban.Substring(0, 3)

                        'Z000000-0000
                    Case "Z10", "Z11", "Z12", "Z13", "Z14", "Z15"
                        Flg_HinbanWrite = 1
                        strBuHinban = strBuHinban.Substring(0, 3)

                        'D0000000-0000
                    Case "D16", "D17", "D18", "D19", "D20", "D21", "D22", "D23", "D24", "D25", _
                    "D26", "D27", "D28", "D29", "D30"

                        ' Families numbered 16 to 30, and N31 to N50, are recognised only by this
                        ' test and the exact three-character check further down. For example,
                        ' "F2345" matches "F2" above and then ends here as "F23".
                        Flg_HinbanWrite = 1
                        strBuHinban = strBuHinban.Substring(0, 3)


                        'N0000000-0000
                    Case "N16", "N17", "N18", "N19", "N20", "N21", "N22", "N23", "N24", "N25", _
                    "N26", "N27", "N28", "N29", "N30"

                        Flg_HinbanWrite = 1
                        strBuHinban = strBuHinban.Substring(0, 3)


                    Case "N31", "N32", "N33", "N34", "N35", "N36", "N37", "N38", "N39", "N40", _
                    "N41", "N42", "N43", "N44", "N45", "N46", "N47", "N48", "N49", "N50"

                        Flg_HinbanWrite = 1
                        strBuHinban = strBuHinban.Substring(0, 3)


                        'H0000000-0000
                    Case "H16", "H17", "H18", "H19", "H20", "H21", "H22", "H23", "H24", "H25", _
                    "H26", "H27", "H28", "H29", "H30"

                        Flg_HinbanWrite = 1
                        strBuHinban = strBuHinban.Substring(0, 3)


                        'F0000000-0000
                    Case "F16", "F17", "F18", "F19", "F20", "F21", "F22", "F23", "F24", "F25", _
                    "F26", "F27", "F28", "F29", "F30"

                        Flg_HinbanWrite = 1
                        strBuHinban = strBuHinban.Substring(0, 3)


                        'S0000000-0000
                    Case "S16", "S17", "S18", "S19", "S20", "S21", "S22", "S23", "S24", "S25", _
                    "S26", "S27", "S28", "S29", "S30"

                        Flg_HinbanWrite = 1
                        strBuHinban = strBuHinban.Substring(0, 3)


                        'W0000000-0000
                    Case "W16", "W17", "W18", "W19", "W20", "W21", "W22", "W23", "W24", "W25", _
                    "W26", "W27", "W28", "W29", "W30"

                        Flg_HinbanWrite = 1
                        strBuHinban = strBuHinban.Substring(0, 3)


                        'X0000000-0000
                    Case "X16", "X17", "X18", "X19", "X20", "X21", "X22", "X23", "X24", "X25", _
                    "X26", "X27", "X28", "X29", "X30"

                        Flg_HinbanWrite = 1
                        strBuHinban = strBuHinban.Substring(0, 3)


                        'Z0000000-0000
                    Case "Z16", "Z17", "Z18", "Z19", "Z20", "Z21", "Z22", "Z23", "Z24", "Z25", _
                    "Z26", "Z27", "Z28", "Z29", "Z30"

                        Flg_HinbanWrite = 1
                        strBuHinban = strBuHinban.Substring(0, 3)

                    Case Else
                        ' When no three-character family matched, the restored full number is cut
                        ' back to the two-character prefix, but only if the first select
                        ' recognised it. For example, "D0123" gives "D0". With no match in either
                        ' select, the full original stays and the flag stays 0.
                        If Flg_HinbanWrite = 1 Then strBuHinban = strBuHinban.Substring(0, 2)

                End Select   'strBuHinban.Substring(0, 3)
            End If

        End If 'Len(Trim(strBuHinban))>2 And Len(Trim(strBuHinban))<=7

        ' Exact-match pass for a two-character key. For a prefix cut above, it only confirms the
        ' flag already set. It is the only place an input that was just two characters, such as
        ' "D0", gets flagged, since such input skipped the first block. Unlisted pairs leave the
        ' flag as it was.
        If Len(Trim(strBuHinban)) = 2 Then

            '00000-0X00、00000-0X0、00000-00、00000-X0

            Select Case strBuHinban
                'D00000-0000
                Case "D0", "D1", "D2", "D3", "D4", _
                "F0", "F1", "F2", "F3", _
                "H1", _
                "N0", "N1", "N2", "N3", "N4", _
                "S0", "S1", _
                "X0", "X1", _
                "Y0", "Y1", "Y2", "Y3", _
                "Z0"
                    Flg_HinbanWrite = 1

                    '00000-00
                    '00000-X0
                    '00000-0X0
                    '00000-0X00
                Case "C0", "C1", "C2"
                    Flg_HinbanWrite = 1

                    'B1000000-0X00
                    'B1000000-0X0
                    'B1000000-00
                    'B1000000-X0 
                Case "B1"
                    Flg_HinbanWrite = 1

                    'D50000-0000
                Case "D5", "D6", "D7", "D8", "D9"
                    Flg_HinbanWrite = 1

                    'N50000-0000
                Case "N5", "N6", "N7", "N8", "N9"
                    Flg_HinbanWrite = 1

                    'F50000-0000
                Case "F4", "F5", "F6", "F7", "F8", "F9"
                    Flg_HinbanWrite = 1

                    'H00000-0000
                Case "H0", "H2", "H3", "H4", "H5", "H6", "H7", "H8", "H9"
                    Flg_HinbanWrite = 1

                    'S0000000-0000
                Case "S2", "S3", "S4", "S5", "S6", "S7", "S8", "S9"
                    Flg_HinbanWrite = 1

                    'W00000-0000
                Case "W0", "W1", "W2", "W3", "W4", "W5", "W6", "W7", "W8", "W9"
                    Flg_HinbanWrite = 1

                    'X00000-0000
                Case "X2", "X3", "X4", "X5", "X6", "X7", "X8", "X9"
                    Flg_HinbanWrite = 1

                    'Z00000-0000
                Case "Z1", "Z2", "Z3", "Z4", "Z5", "Z6", "Z7", "Z8", "Z9"
                    Flg_HinbanWrite = 1

                    'A00000-0X00
                    'A00000-0X0
                    'A00000-00
                    'A00000-X0 
                Case "A0", "A1"
                    Flg_HinbanWrite = 1

            End Select   'strBuHinban

        End If ' Len(Trim(strBuHinban)) = 2 Then

        ' Same exact-match pass for three-character keys, covering the 10–15, 16–30 and N31–N50
        ' ranges. A key not listed here keeps whatever flag the earlier selects gave it.
        If Len(Trim(strBuHinban)) = 3 Then

            Select Case strBuHinban
                'D000000-0000
                Case "D10", "D11", "D12", "D13", "D14", "D15"
                    Flg_HinbanWrite = 1

                    'N000000-0000
                Case "N10", "N11", "N12", "N13", "N14", "N15"
                    Flg_HinbanWrite = 1

                    'F000000-0000
                Case "F10", "F11", "F12", "F13", "F14", "F15"
                    Flg_HinbanWrite = 1

                    'H000000-0000
                Case "H10", "H11", "H12", "H13", "H14", "H15"
                    Flg_HinbanWrite = 1

                    'S000000-0000
                Case "S10", "S11", "S12", "S13", "S14", "S15"
                    Flg_HinbanWrite = 1

                    'W000000-0000
                Case "W10", "W11", "W12", "W13", "W14", "W15"
                    Flg_HinbanWrite = 1

                    'X000000-0000
                Case "X10", "X11", "X12", "X13", "X14", "X15"
                    Flg_HinbanWrite = 1

                    'Z000000-0000
                Case "Z10", "Z11", "Z12", "Z13", "Z14", "Z15"
                    Flg_HinbanWrite = 1

                    'D0000000-0000
                Case "D16", "D17", "D18", "D19", "D20", "D21", "D22", "D23", _
                "D24", "D25", "D26", "D27", "D28", "D29", "D30"
                    Flg_HinbanWrite = 1


                    'N0000000-0000
                Case "N16", "N17", "N18", "N19", "N20", "N21", "N22", "N23", _
                "N24", "N25", "N26", "N27", "N28", "N29", "N30"
                    Flg_HinbanWrite = 1

                Case "N31", "N32", _
                "N33", "N34", "N35", "N36", "N37", "N38", "N39", "N40", _
                "N41", "N42", "N43", "N44", "N45", "N46", "N47", "N48", _
                "N49", "N50"
                    Flg_HinbanWrite = 1


                    'H0000000-0000
                Case "H16", "H17", "H18", "H19", "H20", "H21", "H22", "H23", _
                "H24", "H25", "H26", "H27", "H28", "H29", "H30"
                    Flg_HinbanWrite = 1


                    'F0000000-0000
                Case "F16", "F17", "F18", "F19", "F20", "F21", "F22", "F23", _
                "F24", "F25", "F26", "F27", "F28", "F29", "F30"
                    Flg_HinbanWrite = 1


                    'S0000000-0000
                Case "S16", "S17", "S18", "S19", "S20", "S21", "S22", "S23", _
                "S24", "S25", "S26", "S27", "S28", "S29", "S30"
                    Flg_HinbanWrite = 1


                    'W0000000-0000
                Case "W16", "W17", "W18", "W19", "W20", "W21", "W22", "W23", _
                "W24", "W25", "W26", "W27", "W28", "W29", "W30"
                    Flg_HinbanWrite = 1


                    'X0000000-0000
                Case "X16", "X17", "X18", "X19", "X20", "X21", "X22", "X23", _
                "X24", "X25", "X26", "X27", "X28", "X29", "X30"
                    Flg_HinbanWrite = 1

                    'Z0000000-0000
                Case "Z16", "Z17", "Z18", "Z19", "Z20", "Z21", "Z22", "Z23", _
                "Z24", "Z25", "Z26", "Z27", "Z28", "Z29", "Z30"
                    Flg_HinbanWrite = 1

            End Select   'strBuHinban
        End If

        ' A blank number skips every lookup. The name stays empty, the kiki flag stays 0 and the
        ' flag stays 0, so the caption is the blank value followed by two line breaks.
        If Trim(strBuHinban) <> "" Then
            ' The lookup key is the family prefix whenever one was recognised, so every number of
            ' a family gets the same name from SetHinmei_L.
            D0_Hinmei = SetHinmei_L(strBuHinban)  '品名取得
            '2008/09/04byマニラ工場 その他の場合、-L欄の表記を"その他" start------------------------
            If strBuHinban = "A0" Then
                ' Only the A0 family gets a fallback name when SetHinmei_L returns nothing. Other
                ' families keep an empty name line.
                If D0_Hinmei = "" Then
                    D0_Hinmei = "その他"
                End If
            End If
            '2008/09/04byマニラ工場 その他の場合、-L欄の表記を"その他" end------------------------
            D0_KikiFlg = GetKikiFlg_N(strBuHinban)

            ' The result of GetHinban_P becomes the displayed number only when no family matched
            ' and IsTY does not report 1. Otherwise one of the next two checks overwrites it with
            ' the original.
            strBuHinban = GetHinban_P(strBuHinban)

            ' A recognised family shows the caller's original number, not its prefix or the
            ' GetHinban_P result. This is also what the caller's variable receives through ByRef.
            If Flg_HinbanWrite = 1 Then
                strBuHinban = strTmpHinban
            End If

            ' Whenever IsTY reports 1 for the kiki flag, the original number is shown and the
            ' fixed "T管Y管" label replaces the looked-up name, whatever the family flag says.
            If IsTY(D0_KikiFlg) = 1 Then
                strBuHinban = strTmpHinban
                D0_Hinmei = "T管Y管"
            End If
        End If

        'マニラ送風機 2018/4/4 ***************************************
        If Len(Trim(strBuHinban)) <= 6 Then
            ' Only numbers of six characters or fewer after trimming can have the name stand
            ' alone. When AnsiLeftB gives "FY-", or IsSizen_Kamati returns 1, the number line is
            ' kept anyway.
            If AnsiLeftB(strBuHinban, 3) = "FY-" Then
                Return strBuHinban & vbCrLf & D0_Hinmei & vbCrLf
            ElseIf IsSizen_Kamati(D0_KikiFlg) = 1 Then
                Return strBuHinban & vbCrLf & D0_Hinmei & vbCrLf
            ElseIf Flg_HinbanWrite = 0 Then
                ' With no family recognised, the caption keeps its number line above the name.
                Return strBuHinban & vbCrLf & D0_Hinmei & vbCrLf

            Else
                ' Reached only by a recognised family whose number is six characters or fewer,
                ' does not start "FY-" and is not marked by IsSizen_Kamati. For example, "D0123"
                ' yields just the D0 family name and a line break.
                Return D0_Hinmei & vbCrLf
            End If
        Else
            ' Longer numbers always carry both lines. For example, "D012345" matches the D0 family
            ' but, at seven characters, is still printed above its name.
            Return strBuHinban & vbCrLf & D0_Hinmei & vbCrLf
        End If
        'マニラ送風機 2018/4/4 ***************************************

    End Function
End Module
