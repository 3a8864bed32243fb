' Maps a column code such as "N3" or "S12" to a pair of indexed members on frmDuctMitu, and
' returns the elements at a given row position through two ByRef arguments. Each code has one
' member for the name and a twin suffixed _ID for the ID. GetTargetobj_lst first sets both outputs
' to empty strings and marks success, then a single Select Case picks the member pair. Codes N0
' through N50 and S0 through S30 are recognised, 82 in all. Any other code leaves both outputs
' empty and makes the function return False. The form is read directly, so its lists must already
' hold an element at intPos before a call.
Partial Module basMituTotal

    '**********************************************************
    '　機能：コンボ、テキストから取得(凡例対応用)
    '　備考：
    ' 　引数：strDuctCade：ダクトコード(列番号)
    '       ：intPos：行位置
    '       ：object_1　 ：名称
    '       ：object_2　 ：ID
    '**********************************************************
    Public Function GetTargetobj_lst(ByVal strDuctCade As String, ByVal intPos As Short, ByRef object_1 As Object, ByRef object_2 As Object) As Boolean

        ' Both outputs are cleared before the lookup so that a caller reusing its variables never
        ' sees values from an earlier call when the code is unknown; on a match both are
        ' overwritten, so the empty strings survive only through Case Else.
        object_1 = ""
        object_2 = ""
        ' The result starts as True and only Case Else turns it to False, so a True return means
        ' the code matched one of the listed cases, not that the element found at intPos holds any
        ' particular value; a caller that needs a non-empty name must test object_1 itself.
        GetTargetobj_lst = True

        ' The code is compared as a whole string with no trimming or number parsing, so it must be
        ' written exactly as in the Case labels: "N5" matches, while "N05" or "N51" fall through
        ' to Case Else. The letter picks the family (N runs from 0 to 50, S from 0 to 30) and the
        ' digits pick the member pair.
        Select Case strDuctCade
            ' Every case follows the same pattern: the list named after the code gives object_1
            ' (the name) and its _ID twin gives object_2 (the ID), both read at the same intPos,
            ' so the two lists for one code have to stay in step row by row. For example, code
            ' "N0" with intPos 4 returns element 4 of lstN0 and element 4 of lstN0_ID.
            Case "N0"
                object_1 = frmDuctMitu.lstN0(intPos)
                object_2 = frmDuctMitu.lstN0_ID(intPos)
            Case "N1"
                object_1 = frmDuctMitu.lstN1(intPos)
                object_2 = frmDuctMitu.lstN1_ID(intPos)
            Case "N2"
                object_1 = frmDuctMitu.lstN2(intPos)
                object_2 = frmDuctMitu.lstN2_ID(intPos)
            Case "N3"
                object_1 = frmDuctMitu.lstN3(intPos)
                object_2 = frmDuctMitu.lstN3_ID(intPos)
            Case "N4"
                object_1 = frmDuctMitu.lstN4(intPos)
                object_2 = frmDuctMitu.lstN4_ID(intPos)
            Case "N5"
                object_1 = frmDuctMitu.lstN5(intPos)
                object_2 = frmDuctMitu.lstN5_ID(intPos)
            Case "N6"
                object_1 = frmDuctMitu.lstN6(intPos)
                object_2 = frmDuctMitu.lstN6_ID(intPos)
            Case "N7"
                object_1 = frmDuctMitu.lstN7(intPos)
                object_2 = frmDuctMitu.lstN7_ID(intPos)
            Case "N8"
                object_1 = frmDuctMitu.lstN8(intPos)
                object_2 = frmDuctMitu.lstN8_ID(intPos)
            Case "N9"
                object_1 = frmDuctMitu.lstN9(intPos)
                object_2 = frmDuctMitu.lstN9_ID(intPos)
            ' From here the N codes have two digits; because matching is by whole string, "N1" and
            ' "N10" are separate cases and a shorter code never matches a longer one by prefix.
            Case "N10"
                object_1 = frmDuctMitu.lstN10(intPos)
                object_2 = frmDuctMitu.lstN10_ID(intPos)
            Case "N11"
                object_1 = frmDuctMitu.lstN11(intPos)
                object_2 = frmDuctMitu.lstN11_ID(intPos)
            Case "N12"
                object_1 = frmDuctMitu.lstN12(intPos)
                object_2 = frmDuctMitu.lstN12_ID(intPos)
            Case "N13"
                object_1 = frmDuctMitu.lstN13(intPos)
                object_2 = frmDuctMitu.lstN13_ID(intPos)
            Case "N14"
                object_1 = frmDuctMitu.lstN14(intPos)
                object_2 = frmDuctMitu.lstN14_ID(intPos)
            Case "N15"
                object_1 = frmDuctMitu.lstN15(intPos)
                object_2 = frmDuctMitu.lstN15_ID(intPos)
            Case "N16"
                object_1 = frmDuctMitu.lstN16(intPos)
                object_2 = frmDuctMitu.lstN16_ID(intPos)
            Case "N17"
                object_1 = frmDuctMitu.lstN17(intPos)
                object_2 = frmDuctMitu.lstN17_ID(intPos)
            Case "N18"
                object_1 = frmDuctMitu.lstN18(intPos)
                object_2 = frmDuctMitu.lstN18_ID(intPos)
            Case "N19"
                object_1 = frmDuctMitu.lstN19(intPos)
                object_2 = frmDuctMitu.lstN19_ID(intPos)
            Case "N20"
                object_1 = frmDuctMitu.lstN20(intPos)
                object_2 = frmDuctMitu.lstN20_ID(intPos)
            Case "N21"
                object_1 = frmDuctMitu.lstN21(intPos)
                object_2 = frmDuctMitu.lstN21_ID(intPos)
            Case "N22"
                object_1 = frmDuctMitu.lstN22(intPos)
                object_2 = frmDuctMitu.lstN22_ID(intPos)
            Case "N23"
                object_1 = frmDuctMitu.lstN23(intPos)
                object_2 = frmDuctMitu.lstN23_ID(intPos)
            Case "N24"
                object_1 = frmDuctMitu.lstN24(intPos)
                object_2 = frmDuctMitu.lstN24_ID(intPos)
            Case "N25"
                object_1 = frmDuctMitu.lstN25(intPos)
                object_2 = frmDuctMitu.lstN25_ID(intPos)
            Case "N26"
                object_1 = frmDuctMitu.lstN26(intPos)
                object_2 = frmDuctMitu.lstN26_ID(intPos)
            Case "N27"
                object_1 = frmDuctMitu.lstN27(intPos)
                object_2 = frmDuctMitu.lstN27_ID(intPos)
            Case "N28"
                object_1 = frmDuctMitu.lstN28(intPos)
                object_2 = frmDuctMitu.lstN28_ID(intPos)
            Case "N29"
                object_1 = frmDuctMitu.lstN29(intPos)
                object_2 = frmDuctMitu.lstN29_ID(intPos)
            Case "N30"
                object_1 = frmDuctMitu.lstN30(intPos)
                object_2 = frmDuctMitu.lstN30_ID(intPos)
            Case "N31"
                object_1 = frmDuctMitu.lstN31(intPos)
                object_2 = frmDuctMitu.lstN31_ID(intPos)
            Case "N32"
                object_1 = frmDuctMitu.lstN32(intPos)
                object_2 = frmDuctMitu.lstN32_ID(intPos)
            Case "N33"
                object_1 = frmDuctMitu.lstN33(intPos)
                object_2 = frmDuctMitu.lstN33_ID(intPos)
            Case "N34"
                object_1 = frmDuctMitu.lstN34(intPos)
                object_2 = frmDuctMitu.lstN34_ID(intPos)
            Case "N35"
                object_1 = frmDuctMitu.lstN35(intPos)
                object_2 = frmDuctMitu.lstN35_ID(intPos)
            Case "N36"
                object_1 = frmDuctMitu.lstN36(intPos)
                object_2 = frmDuctMitu.lstN36_ID(intPos)
            Case "N37"
                object_1 = frmDuctMitu.lstN37(intPos)
                object_2 = frmDuctMitu.lstN37_ID(intPos)
            Case "N38"
                object_1 = frmDuctMitu.lstN38(intPos)
                object_2 = frmDuctMitu.lstN38_ID(intPos)
            Case "N39"
                object_1 = frmDuctMitu.lstN39(intPos)
                object_2 = frmDuctMitu.lstN39_ID(intPos)
            Case "N40"
                object_1 = frmDuctMitu.lstN40(intPos)
                object_2 = frmDuctMitu.lstN40_ID(intPos)
            Case "N41"
                object_1 = frmDuctMitu.lstN41(intPos)
                object_2 = frmDuctMitu.lstN41_ID(intPos)
            Case "N42"
                object_1 = frmDuctMitu.lstN42(intPos)
                object_2 = frmDuctMitu.lstN42_ID(intPos)
            Case "N43"
                object_1 = frmDuctMitu.lstN43(intPos)
                object_2 = frmDuctMitu.lstN43_ID(intPos)
            Case "N44"
                object_1 = frmDuctMitu.lstN44(intPos)
                object_2 = frmDuctMitu.lstN44_ID(intPos)
            Case "N45"
                object_1 = frmDuctMitu.lstN45(intPos)
                object_2 = frmDuctMitu.lstN45_ID(intPos)
            Case "N46"
                object_1 = frmDuctMitu.lstN46(intPos)
                object_2 = frmDuctMitu.lstN46_ID(intPos)
            Case "N47"
                object_1 = frmDuctMitu.lstN47(intPos)
                object_2 = frmDuctMitu.lstN47_ID(intPos)
            Case "N48"
                object_1 = frmDuctMitu.lstN48(intPos)
                object_2 = frmDuctMitu.lstN48_ID(intPos)
            Case "N49"
                object_1 = frmDuctMitu.lstN49(intPos)
                object_2 = frmDuctMitu.lstN49_ID(intPos)
            ' N50 is the highest N code; "N51" or above has no case and returns False with empty
            ' outputs.
            Case "N50"
                object_1 = frmDuctMitu.lstN50(intPos)
                object_2 = frmDuctMitu.lstN50_ID(intPos)
            ' The S family starts here and repeats the same pattern with the lstS lists and their
            ' _ID twins; for example "S3" with intPos 0 returns element 0 of lstS3 and element 0
            ' of lstS3_ID.
            Case "S0"
                object_1 = frmDuctMitu.lstS0(intPos)
                object_2 = frmDuctMitu.lstS0_ID(intPos)
            Case "S1"
                object_1 = frmDuctMitu.lstS1(intPos)
                object_2 = frmDuctMitu.lstS1_ID(intPos)
            Case "S2"
                object_1 = frmDuctMitu.lstS2(intPos)
                object_2 = frmDuctMitu.lstS2_ID(intPos)
            Case "S3"
                object_1 = frmDuctMitu.lstS3(intPos)
                object_2 = frmDuctMitu.lstS3_ID(intPos)
            Case "S4"
                object_1 = frmDuctMitu.lstS4(intPos)
                object_2 = frmDuctMitu.lstS4_ID(intPos)
            Case "S5"
                object_1 = frmDuctMitu.lstS5(intPos)
                object_2 = frmDuctMitu.lstS5_ID(intPos)
            Case "S6"
                object_1 = frmDuctMitu.lstS6(intPos)
                object_2 = frmDuctMitu.lstS6_ID(intPos)
            Case "S7"
                object_1 = frmDuctMitu.lstS7(intPos)
                object_2 = frmDuctMitu.lstS7_ID(intPos)
            Case "S8"
                object_1 = frmDuctMitu.lstS8(intPos)
                object_2 = frmDuctMitu.lstS8_ID(intPos)
            Case "S9"
                object_1 = frmDuctMitu.lstS9(intPos)
                object_2 = frmDuctMitu.lstS9_ID(intPos)
            Case "S10"
                object_1 = frmDuctMitu.lstS10(intPos)
                object_2 = frmDuctMitu.lstS10_ID(intPos)
            Case "S11"
                object_1 = frmDuctMitu.lstS11(intPos)
                object_2 = frmDuctMitu.lstS11_ID(intPos)
            Case "S12"
                object_1 = frmDuctMitu.lstS12(intPos)
                object_2 = frmDuctMitu.lstS12_ID(intPos)
            Case "S13"
                object_1 = frmDuctMitu.lstS13(intPos)
                object_2 = frmDuctMitu.lstS13_ID(intPos)
            Case "S14"
                object_1 = frmDuctMitu.lstS14(intPos)
                object_2 = frmDuctMitu.lstS14_ID(intPos)
            Case "S15"
                object_1 = frmDuctMitu.lstS15(intPos)
                object_2 = frmDuctMitu.lstS15_ID(intPos)
            Case "S16"
                object_1 = frmDuctMitu.lstS16(intPos)
                object_2 = frmDuctMitu.lstS16_ID(intPos)
            Case "S17"
                object_1 = frmDuctMitu.lstS17(intPos)
                object_2 = frmDuctMitu.lstS17_ID(intPos)
            Case "S18"
                object_1 = frmDuctMitu.lstS18(intPos)
                object_2 = frmDuctMitu.lstS18_ID(intPos)
            Case "S19"
                object_1 = frmDuctMitu.lstS19(intPos)
                object_2 = frmDuctMitu.lstS19_ID(intPos)
            Case "S20"
                object_1 = frmDuctMitu.lstS20(intPos)
                object_2 = frmDuctMitu.lstS20_ID(intPos)
            Case "S21"
                object_1 = frmDuctMitu.lstS21(intPos)
                object_2 = frmDuctMitu.lstS21_ID(intPos)
            Case "S22"
                object_1 = frmDuctMitu.lstS22(intPos)
                object_2 = frmDuctMitu.lstS22_ID(intPos)
            Case "S23"
                object_1 = frmDuctMitu.lstS23(intPos)
                object_2 = frmDuctMitu.lstS23_ID(intPos)
            Case "S24"
                object_1 = frmDuctMitu.lstS24(intPos)
                object_2 = frmDuctMitu.lstS24_ID(intPos)
            Case "S25"
                object_1 = frmDuctMitu.lstS25(intPos)
                object_2 = frmDuctMitu.lstS25_ID(intPos)
            Case "S26"
                object_1 = frmDuctMitu.lstS26(intPos)
                object_2 = frmDuctMitu.lstS26_ID(intPos)
            Case "S27"
                object_1 = frmDuctMitu.lstS27(intPos)
                object_2 = frmDuctMitu.lstS27_ID(intPos)
            Case "S28"
                object_1 = frmDuctMitu.lstS28(intPos)
                object_2 = frmDuctMitu.lstS28_ID(intPos)
            Case "S29"
                object_1 = frmDuctMitu.lstS29(intPos)
                object_2 = frmDuctMitu.lstS29_ID(intPos)
            ' S30 is the highest S code, so the S family has fewer members than the N family;
            ' "S31" has no case and goes to Case Else.
            Case "S30"
                object_1 = frmDuctMitu.lstS30(intPos)
                object_2 = frmDuctMitu.lstS30_ID(intPos)
            ' Case Else takes every code not listed above, including an empty string and Nothing,
            ' which Visual Basic compares as an empty string, so neither matches any label.
            Case Else
                ' Only the return flag changes here; object_1 and object_2 keep the empty strings
                ' set at the start, and no list on the form is read, so an unknown code is
                ' reported without touching intPos at all.
                GetTargetobj_lst = False
        End Select
    End Function

End Module
