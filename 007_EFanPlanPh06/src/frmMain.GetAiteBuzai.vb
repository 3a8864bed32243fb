' Propagates a main-body ID and a kind code outward from one member end through the chain of
' connected members, writing them into the flexBuzai and flexPoint grids. GetAiteBuzai_H
' repeatedly asks GetAite which member is attached to the current (member, end) pair, then acts on
' the kind letter it gets back. Some kinds are stamped and the walk goes on, some are stamped and
' the walk stops, and P/p members first hop to a partner found in flexConn. Branch members fan out
' through GetBungiCnt into a worklist, kept as two parallel comma-separated strings and processed
' in passes. When the chain reaches a member of another body, the far side of a branch or the
' terminal side of a merge, the method shows a message, selects the matching shapes in mcolZukeis,
' switches TabControl to their drawing, repaints it and sets mintBCDV_Chk.
Imports System.Runtime.InteropServices
Imports C1.Win.C1FlexGrid

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' 相手設定 処理
    ''' </summary>
    ''' <param name="intBuzaiID">部材ID(Set)</param>
    ''' <param name="intSubNo">補助番号(Set)</param>
    ''' <param name="intAiteID">相手部材ID(Set)</param>
    ''' <param name="intAiteSubNo">相手補助番号(Set)</param>
    ''' <param name="intSyurui">所属図形種類(Set)</param>
    ''' <param name="intHontaiID">本体ID(Set)</param>
    ''' <param name="strSyu">種類(Set)</param>
    ''' <returns>True/False</returns>
    ''' <remarks>ID:141 2012/02/06</remarks>
    Private Function GetAiteBuzai_H(ByRef intBuzaiID As Short, ByRef intSubNo As Short, _
                            ByVal intAiteID As Short, ByVal intAiteSubNo As Short, ByVal intSyurui As Short, _
                            ByVal intHontaiID As Short, ByVal strSyu As String) As Boolean
        ' Index used when the current pass's slots are copied into rebuilt worklist strings.
        Dim intRetubanW As Short
        Dim i As Short
        Dim intIndex As Short
        Dim intLoop As Short
        Dim j, k As Short
        Dim intBaseBuzaiW As Short
        Dim intBaseSubW As Short
        Dim strSyuriW As String
        Dim intAiteIDW As Short
        Dim intAiteSubW As Short
        Dim strSyuW As String = ""
        Dim intBCuntW As Short = 0
        ' Receives from GetBungiCnt the end numbers of a branch member's branches; slots 0 to
        ' count-1 are read, and the array has 11 slots (0 to 10).
        Dim vntBungiNo(10) As Short
        ' Worklist of pending branch walks: strBuzaisW holds member IDs and strSubsW the matching
        ' end numbers, so the nth item of each forms one pair; an empty strBuzaisW means nothing
        ' is pending.
        Dim strBuzaisW As String = ""
        Dim strSubsW As String = ""
        ' Split copies of the two worklist strings for the pass in progress; a slot is overwritten
        ' with the pair to continue from, or with "" once that walk is finished.
        Dim strZStrings() As String = {}
        Dim strZStrings2() As String = {}
        ' Row indexes returned by FindRow on flexBuzai and flexPoint; -1 means the member has no
        ' row there.
        Dim intRow As Short = 0
        Dim intPRow As Short = 0
        Dim intloopP As Short = 0
        ' Per worklist entry: 1 drops the entry after this pass (dead end, terminal kind, or
        ' replaced by its own branches), 0 keeps it and continues from the pair GetAite returned.
        Dim intConnFlg As Short
        Dim HumenIDW As Short

        ' Drawing ID of a selected shape; staying 0 means no shape matched, which the conflict
        ' paths check before changing tabs.
        HumenIDW = 0

        ' The result is assigned only here, so every path, including the conflict paths, returns
        ' True; the outcome shows only through mintBCDV_Chk, the grids and the shape selection.
        GetAiteBuzai_H = True

        ' The walk starts from the caller's member and end; intBuzaiID and intSubNo themselves are
        ' not written back.
        intBaseBuzaiW = intBuzaiID
        intBaseSubW = intSubNo
        strSyuW = "R"
        ' Each iteration treats the current pair as a query, asks GetAite for the attached member,
        ' end and kind, and then either stops, continues from that answer, or fans out into the
        ' branch worklist below.
        Do While True
            ' A zero member ends the walk; the branch worklist also relies on this, since it
            ' clears the pair after each pass.
            If intBaseBuzaiW = 0 Then Exit Do

            intAiteIDW = intBaseBuzaiW
            intAiteSubW = intBaseSubW
            ' The outputs are zeroed before the call so a pair from the previous step cannot
            ' survive if GetAite writes nothing; a 0 then ends the walk at the check below.
            intBaseBuzaiW = 0
            intBaseSubW = 0
            strSyuW = ""
            Call GetAite(intAiteIDW, intAiteSubW, intBaseBuzaiW, intBaseSubW, strSyuW, 0)
            ' Both 9999 and 0 as the returned member end the walk with no change to the grids.
            If intBaseBuzaiW = 9999 Or intBaseBuzaiW = 0 Then Exit Do

            ' A D or V kind means the chain runs into another body: the user is told, the member's
            ' shapes are selected and shown, and the walk stops without stamping it.
            If strSyuW = "D" Or strSyuW = "V" Then

                Dim strTxtCheck As String = ""
                Dim strZStringsW(-1) As String

                Dim intRetuban As Short
                Dim HCuntB As Short
                Dim ZumenIDW As Short

                ' Zero-based index of the drawing in view, compared with HumenIDW - 1 below.
                ZumenIDW = L_W.ZumenID - 1
                strTxtCheck = "別の本体に接続されています。" & vbCrLf & _
                                "  確認してください。"

                MsgBox(strTxtCheck, MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "判定")

                ' No Exit For here, so every shape whose record names the member is selected, and
                ' HumenIDW ends as the drawing of the last match in collection order.
                For HCuntB = 1 To mcolZukeis.Count
                    With CType(mcolZukeis.Item(HCuntB), Zukei)
                        ' The shape record is split on commas and its seventh field (index 6) is
                        ' compared with the member ID, so a record whose seventh field reads 12
                        ' matches member 12.
                        intRetuban = SplitStringByDelimiter(.strStrings, strZStringsW, ",")
                        If CIntSafty(strZStringsW(6)) = intBaseBuzaiW Then
                            .blnSelect = True
                            HumenIDW = .intZumenID
                        End If
                    End With
                Next
                ' Example: the view is on index 0 and the match sits in drawing 2, so 2 - 1 = 1
                ' differs and tab 1 is selected; with no match HumenIDW is 0, -1 also differs, but
                ' the positive check below leaves the tab alone.
                If (HumenIDW - 1) <> ZumenIDW Then
                    If HumenIDW > 0 Then
                        TabControl.SelectedIndex = HumenIDW - 1
                        ' ZumenIDW is read again after the tab change so the repaint uses whatever
                        ' L_W holds once the new tab is selected.
                        ZumenIDW = L_W.ZumenID - 1
                    End If
                End If
                ' Switches the form to mode 2 and repaints the drawing now in view so the new
                ' selection is drawn.
                ChangeMode(2)
                leadMain(ZumenIDW).ForceRepaint()
                ' Form-level flag left at 1 on each conflict path; this method never sets it back.
                mintBCDV_Chk = 1

                ' Exit Do leaves the walk loop, so no later member is stamped.
                Exit Do
            ElseIf (strSyuW = "B" Or strSyuW = "C" Or strSyuW = "c") And intBaseSubW = 1 Then
                Dim strTxtCheck As String = ""
                Dim strZStringsW(-1) As String

                Dim intRetuban As Short
                Dim HCuntB As Short
                Dim ZumenIDW As Short

                ZumenIDW = L_W.ZumenID - 1
                strTxtCheck = "分岐部材の先側に接続されています。" & vbCrLf & _
                                "  確認してください。"

                MsgBox(strTxtCheck, MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "判定")

                ' Unlike the D/V case, the scan stops at the first shape naming the member, so
                ' only one shape is selected.
                For HCuntB = 1 To mcolZukeis.Count
                    With CType(mcolZukeis.Item(HCuntB), Zukei)
                        intRetuban = SplitStringByDelimiter(.strStrings, strZStringsW, ",")
                        If CIntSafty(strZStringsW(6)) = intBaseBuzaiW Then
                            .blnSelect = True
                            HumenIDW = .intZumenID
                            Exit For
                        End If
                    End With
                Next
                If (HumenIDW - 1) <> ZumenIDW Then
                    If HumenIDW > 0 Then
                        TabControl.SelectedIndex = HumenIDW - 1
                        ZumenIDW = L_W.ZumenID - 1
                    End If
                End If
                ChangeMode(2)
                leadMain(ZumenIDW).ForceRepaint()
                mintBCDV_Chk = 1

                Exit Do
            ElseIf strSyuW = "t" Then
                If intBaseSubW = 2 Then
                    Dim strTxtCheck As String = ""
                    Dim strZStringsW(-1) As String

                    Dim intRetuban As Short
                    Dim HCuntB As Short
                    Dim ZumenIDW As Short

                    ZumenIDW = L_W.ZumenID - 1
                    strTxtCheck = "合流部材の端末側に接続されています。" & vbCrLf & _
                                    "  確認してください。"

                    MsgBox(strTxtCheck, MsgBoxStyle.Information + MsgBoxStyle.OKOnly, "判定")

                    ' As in the branch case, only the first matching shape is selected.
                    For HCuntB = 1 To mcolZukeis.Count
                        With CType(mcolZukeis.Item(HCuntB), Zukei)
                            intRetuban = SplitStringByDelimiter(.strStrings, strZStringsW, ",")
                            If CIntSafty(strZStringsW(6)) = intBaseBuzaiW Then
                                .blnSelect = True
                                HumenIDW = .intZumenID
                                Exit For
                            End If
                        End With
                    Next
                    If (HumenIDW - 1) <> ZumenIDW Then
                        If HumenIDW > 0 Then
                            TabControl.SelectedIndex = HumenIDW - 1
                            ZumenIDW = L_W.ZumenID - 1
                        End If
                    End If
                    ChangeMode(2)
                    leadMain(ZumenIDW).ForceRepaint()
                    mintBCDV_Chk = 1

                    Exit Do
                End If
            ElseIf strSyuW = "E" Or strSyuW = "F" Then
                ' E and F kinds are stamped and end the walk. FindRow searches column 2 from row 1
                ' for an exact, case-insensitive, non-wrapping match of the member ID and returns
                ' -1 when absent, in which case the member grid is left alone.
                intRow = flexBuzai.FindRow(CStr(intBaseBuzaiW), 1, 2, False, True, False)
                If intRow <> -1 Then
                    ' Column 1 always receives the body ID; column 5 is set to strSyu only when it
                    ' differs and the row's column 4 kind is not D, V or v, so those rows keep
                    ' their own value and only a debug line is written.
                    flexBuzai.Item(intRow, 1) = intHontaiID
                    If flexBuzai.Item(intRow, 5) <> strSyu Then
                        If flexBuzai.Item(intRow, 4) = "D" Or flexBuzai.Item(intRow, 4) = "V" Or _
                            flexBuzai.Item(intRow, 4) = "v" Then
                            System.Diagnostics.Debug.Print(CStr(intBaseBuzaiW))
                        Else
                            flexBuzai.Item(intRow, 5) = strSyu
                        End If
                    End If
                End If
                ' FindRow on column 0 gives the first point row for this member; the scan then
                ' moves down to the row whose column 1 equals the end number, testing both columns
                ' because it does not stop when the member changes.
                intPRow = flexPoint.FindRow(CStr(intBaseBuzaiW), 1, 0, False, True, False)
                If intPRow <> -1 Then
                    For intloopP = intPRow To flexPoint.Rows.Count - 1
                        If flexPoint.Item(intloopP, 1) = intBaseSubW And _
                            flexPoint.Item(intloopP, 0) = intBaseBuzaiW Then
                            If flexPoint.Item(intloopP, 5) <> strSyu Then
                                If flexPoint.Item(intloopP, 2) = "D" Or flexPoint.Item(intloopP, 2) = "V" Or _
                                    flexPoint.Item(intloopP, 2) = "v" Then
                                    System.Diagnostics.Debug.Print(CStr(intBaseBuzaiW))
                                Else
                                    flexPoint.Item(intloopP, 5) = strSyu
                                End If
                            End If

                            ' Only the first matching point row is updated; with no such row
                            ' flexPoint is unchanged.
                            Exit For
                        End If
                    Next
                End If
                ' E and F are end points of the walk.
                Exit Do
            ElseIf strSyuW = "H" Or strSyuW = "A" Or strSyuW = "a" Or strSyuW = "G" Or strSyuW = "h" Or strSyuW = "X" Or strSyuW = "Y" Then
                intRow = flexBuzai.FindRow(CStr(intBaseBuzaiW), 1, 2, False, True, False)
                If intRow <> -1 Then
                    flexBuzai.Item(intRow, 1) = intHontaiID
                    If flexBuzai.Item(intRow, 5) <> strSyu Then
                        If flexBuzai.Item(intRow, 4) = "D" Or flexBuzai.Item(intRow, 4) = "V" Or _
                            flexBuzai.Item(intRow, 4) = "v" Then
                            System.Diagnostics.Debug.Print(CStr(intBaseBuzaiW))
                        Else
                            flexBuzai.Item(intRow, 5) = strSyu
                        End If
                    End If
                End If

                intPRow = flexPoint.FindRow(CStr(intBaseBuzaiW), 1, 0, False, True, False)
                If intPRow <> -1 Then
                    For intloopP = intPRow To flexPoint.Rows.Count - 1
                        If flexPoint.Item(intloopP, 1) = intBaseSubW And _
                            flexPoint.Item(intloopP, 0) = intBaseBuzaiW Then
                            If flexPoint.Item(intloopP, 5) <> strSyu Then
                                If flexPoint.Item(intloopP, 2) = "D" Or flexPoint.Item(intloopP, 2) = "V" Or _
                                    flexPoint.Item(intloopP, 2) = "v" Then
                                    System.Diagnostics.Debug.Print(CStr(intAiteIDW))
                                Else
                                    flexPoint.Item(intloopP, 5) = strSyu
                                End If
                            End If

                            Exit For
                        End If
                    Next
                End If
                Exit Do
            ElseIf strSyuW = "v" Then
                intRow = flexBuzai.FindRow(CStr(intBaseBuzaiW), 1, 2, False, True, False)
                If intRow <> -1 Then
                End If
                Exit Do
            ElseIf strSyuW = "R" Then
                intRow = flexBuzai.FindRow(CStr(intBaseBuzaiW), 1, 2, False, True, False)
                If intRow <> -1 Then
                    flexBuzai.Item(intRow, 1) = intHontaiID
                    If flexBuzai.Item(intRow, 5) <> strSyu Then
                        If flexBuzai.Item(intRow, 4) = "D" Or flexBuzai.Item(intRow, 4) = "V" Or _
                            flexBuzai.Item(intRow, 4) = "v" Then
                            System.Diagnostics.Debug.Print(CStr(intBaseBuzaiW))
                        Else
                            flexBuzai.Item(intRow, 5) = strSyu
                        End If
                    End If
                End If

                intPRow = flexPoint.FindRow(CStr(intBaseBuzaiW), 1, 0, False, True, False)
                If intPRow <> -1 Then
                    For intloopP = intPRow To flexPoint.Rows.Count - 1
                        If flexPoint.Item(intloopP, 1) = intBaseSubW And _
                            flexPoint.Item(intloopP, 0) = intBaseBuzaiW Then
                            If flexPoint.Item(intloopP, 5) <> strSyu Then
                                If flexPoint.Item(intloopP, 2) = "D" Or flexPoint.Item(intloopP, 2) = "V" Or _
                                    flexPoint.Item(intloopP, 2) = "v" Then
                                    System.Diagnostics.Debug.Print(CStr(intBaseBuzaiW))
                                Else
                                    flexPoint.Item(intloopP, 5) = strSyu
                                End If
                            End If

                            Exit For
                        End If
                    Next
                End If
            ElseIf strSyuW = "U" Or strSyuW = "S" Or strSyuW = "K" Or strSyuW = "J" Or strSyuW = "M" Or strSyuW = "L" Then
                intRow = flexBuzai.FindRow(CStr(intBaseBuzaiW), 1, 2, False, True, False)
                If intRow <> -1 Then
                    flexBuzai.Item(intRow, 1) = intHontaiID
                    If flexBuzai.Item(intRow, 5) <> strSyu Then
                        If flexBuzai.Item(intRow, 4) = "D" Or flexBuzai.Item(intRow, 4) = "V" Or _
                            flexBuzai.Item(intRow, 4) = "v" Then
                            System.Diagnostics.Debug.Print(CStr(intBaseBuzaiW))
                        Else
                            flexBuzai.Item(intRow, 5) = strSyu
                        End If
                    End If
                End If

                intPRow = flexPoint.FindRow(CStr(intBaseBuzaiW), 1, 0, False, True, False)
                If intPRow <> -1 Then
                    For intloopP = intPRow To flexPoint.Rows.Count - 1
                        If flexPoint.Item(intloopP, 1) = intBaseSubW And _
                            flexPoint.Item(intloopP, 0) = intBaseBuzaiW Then
                            If flexPoint.Item(intloopP, 5) <> strSyu Then
                                If flexPoint.Item(intloopP, 2) = "D" Or flexPoint.Item(intloopP, 2) = "V" Or _
                                    flexPoint.Item(intloopP, 2) = "v" Then
                                    System.Diagnostics.Debug.Print(CStr(intBaseBuzaiW))
                                Else
                                    flexPoint.Item(intloopP, 5) = strSyu
                                End If
                            End If

                            Exit For
                        End If
                    Next
                End If
            ElseIf strSyuW = "P" Or strSyuW = "p" Then
                intRow = flexBuzai.FindRow(CStr(intBaseBuzaiW), 1, 2, False, True, False)
                If intRow <> -1 Then
                    flexBuzai.Item(intRow, 1) = intHontaiID
                    If flexBuzai.Item(intRow, 5) <> strSyu Then
                        If flexBuzai.Item(intRow, 4) = "D" Or flexBuzai.Item(intRow, 4) = "V" Or _
                            flexBuzai.Item(intRow, 4) = "v" Then
                            System.Diagnostics.Debug.Print(CStr(intBaseBuzaiW))
                        Else
                            flexBuzai.Item(intRow, 5) = strSyu
                        End If
                    End If
                End If

                intPRow = flexPoint.FindRow(CStr(intBaseBuzaiW), 1, 0, False, True, False)
                If intPRow <> -1 Then
                    For intloopP = intPRow To flexPoint.Rows.Count - 1
                        If flexPoint.Item(intloopP, 1) = intBaseSubW And _
                            flexPoint.Item(intloopP, 0) = intBaseBuzaiW Then
                            If flexPoint.Item(intloopP, 5) <> strSyu Then
                                If flexPoint.Item(intloopP, 2) = "D" Or flexPoint.Item(intloopP, 2) = "V" Or _
                                    flexPoint.Item(intloopP, 2) = "v" Then
                                    System.Diagnostics.Debug.Print(CStr(intBaseBuzaiW))
                                Else
                                    flexPoint.Item(intloopP, 5) = strSyu
                                End If
                            End If

                            Exit For
                        End If
                    Next
                End If

                Dim intConnCnt As Short = 0

                ' Row 0 of flexConn is skipped. A row matches when either column holds this
                ' member, and the other column names the partner: for a row (15, 22) and member
                ' 22, intConnCnt becomes 15.
                For intIndex = 1 To flexConn.Rows.Count - 1
                    If flexConn.Item(intIndex, 0) = intBaseBuzaiW Then
                        intConnCnt = flexConn.Item(intIndex, 1)
                    End If
                    If flexConn.Item(intIndex, 1) = intBaseBuzaiW Then
                        intConnCnt = flexConn.Item(intIndex, 0)
                    End If
                    If intConnCnt <> 0 Then
                        intBaseBuzaiW = 0
                        intBaseSubW = 0
                        strSyuW = ""
                        intAiteIDW = intConnCnt
                        ' The partner is always queried at its end 1, and GetAite's answer for
                        ' that end is the member stamped next.
                        intAiteSubW = 1

                        Call GetAite(intAiteIDW, intAiteSubW, intBaseBuzaiW, intBaseSubW, strSyuW, 0)

                        ' The answer overwrites the walk position, so the next iteration of the
                        ' walk loop continues beyond the partner rather than from the P member.
                        intRow = flexBuzai.FindRow(CStr(intBaseBuzaiW), 1, 2, False, True, False)
                        If intRow <> -1 Then
                            flexBuzai.Item(intRow, 1) = intHontaiID
                            If flexBuzai.Item(intRow, 5) <> strSyu Then
                                If flexBuzai.Item(intRow, 4) = "D" Or flexBuzai.Item(intRow, 4) = "V" Or _
                                    flexBuzai.Item(intRow, 4) = "v" Then
                                    System.Diagnostics.Debug.Print(CStr(intBaseBuzaiW))
                                Else
                                    flexBuzai.Item(intRow, 5) = strSyu
                                End If
                            End If
                        End If

                        intPRow = flexPoint.FindRow(CStr(intBaseBuzaiW), 1, 0, False, True, False)
                        If intPRow <> -1 Then
                            For intloopP = intPRow To flexPoint.Rows.Count - 1
                                If flexPoint.Item(intloopP, 1) = intBaseSubW And _
                                    flexPoint.Item(intloopP, 0) = intBaseBuzaiW Then
                                    If flexPoint.Item(intloopP, 5) <> strSyu Then
                                        If flexPoint.Item(intloopP, 2) = "D" Or flexPoint.Item(intloopP, 2) = "V" Or _
                                            flexPoint.Item(intloopP, 2) = "v" Then
                                            System.Diagnostics.Debug.Print(CStr(intBaseBuzaiW))
                                        Else
                                            flexPoint.Item(intloopP, 5) = strSyu
                                        End If
                                    End If

                                    Exit For
                                End If
                            Next
                        End If
                        ' Only the first linked row is followed. With no link, the walk position
                        ' stays on the P member and the end GetAite reported for it.
                        Exit For
                    End If
                Next
            End If

            intConnFlg = 0
            ' AnsiLeftB takes the first character of the kind; B, C and c arrive here only at ends
            ' other than 1, because end 1 already left the loop above, and any kind starting with
            ' uppercase T also qualifies. The member is stamped, then its branches are queued.
            If AnsiLeftB(strSyuW, 1) = "B" Or AnsiLeftB(strSyuW, 1) = "C" Or AnsiLeftB(strSyuW, 1) = "c" Or AnsiLeftB(strSyuW, 1) = "T" Then
                '分岐部材および接続部材は分岐元自己IDを前にして戻す

                intRow = flexBuzai.FindRow(CStr(intBaseBuzaiW), 1, 2, False, True, False)
                If intRow <> -1 Then
                    flexBuzai.Item(intRow, 1) = intHontaiID
                    If flexBuzai.Item(intRow, 5) <> strSyu Then
                        If flexBuzai.Item(intRow, 4) = "D" Or flexBuzai.Item(intRow, 4) = "V" Or _
                            flexBuzai.Item(intRow, 4) = "v" Then
                            System.Diagnostics.Debug.Print(CStr(intBaseBuzaiW))
                        Else
                            flexBuzai.Item(intRow, 5) = strSyu
                        End If
                    End If
                End If

                intPRow = flexPoint.FindRow(CStr(intBaseBuzaiW), 1, 0, False, True, False)
                If intPRow <> -1 Then
                    For intloopP = intPRow To flexPoint.Rows.Count - 1
                        If flexPoint.Item(intloopP, 1) = intBaseSubW And _
                            flexPoint.Item(intloopP, 0) = intBaseBuzaiW Then
                            If flexPoint.Item(intloopP, 5) <> strSyu Then
                                If flexPoint.Item(intloopP, 2) = "D" Or flexPoint.Item(intloopP, 2) = "V" Or _
                                    flexPoint.Item(intloopP, 2) = "v" Then
                                    System.Diagnostics.Debug.Print(CStr(intBaseBuzaiW))
                                Else
                                    flexPoint.Item(intloopP, 5) = strSyu
                                End If
                            End If

                            Exit For
                        End If
                    Next
                End If

                ' GetBungiCnt returns how many branches the member has and writes their end
                ' numbers into vntBungiNo.
                intBCuntW = GetBungiCnt(intBaseBuzaiW, vntBungiNo)

                ' One worklist entry per branch: for member 12 with two branches whose end numbers
                ' are 2 and 3, strBuzaisW becomes "12,12" and strSubsW "2,3".
                For intIndex = 0 To intBCuntW - 1
                    If strBuzaisW <> "" Then
                        strBuzaisW = strBuzaisW & ","
                        strSubsW = strSubsW & ","
                    End If
                    strBuzaisW = strBuzaisW & intBaseBuzaiW
                    strSubsW = strSubsW & vntBungiNo(intIndex)
                Next
                ' Each pass queries every pending pair once; finished entries are blanked and
                ' dropped, survivors carry their new pair into the next pass, and the loop ends
                ' when no entries remain.
                Do Until strBuzaisW = ""
                    strZStrings = strBuzaisW.Split(","c)
                    strZStrings2 = strSubsW.Split(","c)
                    intConnFlg = 0
                    ' VB evaluates the For limit once, so entries appended to the arrays during
                    ' this pass by a nested branch are not visited until the next pass.
                    For intLoop = 0 To strZStrings.GetUpperBound(0)
                        ' Blank slots are removed whenever the lists are rebuilt at the end of a
                        ' pass, so each slot read here holds a number.
                        intAiteIDW = CShort(strZStrings(intLoop))
                        intAiteSubW = CShort(strZStrings2(intLoop))
                        intConnFlg = 0

                        intBaseBuzaiW = 0
                        intBaseSubW = 0
                        strSyuW = ""
                        Call GetAite(intAiteIDW, intAiteSubW, intBaseBuzaiW, intBaseSubW, strSyuW, 0)
                        ' A 0 or 9999 answer ends this branch only; the entry is dropped while the
                        ' others go on.
                        If intBaseBuzaiW = 9999 Or intBaseBuzaiW = 0 Then
                            intConnFlg = 1
                        Else
                            ' A D or V answer puts the queried pair back as the walk position and
                            ' leaves the worklist loop, since Exit Do binds to the innermost Do;
                            ' the outer loop then repeats this same GetAite query, and a D or V
                            ' answer there runs the message and selection path.
                            If strSyuW = "D" Or strSyuW = "V" Then
                                Dim strTxtCheck As String = ""
                                Dim strZStringsW(-1) As String

                                Dim intRetuban As Short
                                Dim HCuntB As Short
                                Dim ZumenIDW As Short

                                ZumenIDW = L_W.ZumenID - 1

                                intBaseBuzaiW = intAiteIDW
                                intBaseSubW = intAiteSubW
                                Exit Do
                            ElseIf strSyuW = "B" Or strSyuW = "C" Or strSyuW = "c" Then
                                If intBaseSubW = 1 Then
                                    Exit Do
                                End If
                            ElseIf strSyuW = "E" Or strSyuW = "F" Then
                                ' E and F answers are stamped and the entry is finished.
                                intRow = flexBuzai.FindRow(CStr(intBaseBuzaiW), 1, 2, False, True, False)
                                If intRow <> -1 Then
                                    flexBuzai.Item(intRow, 1) = intHontaiID
                                    If flexBuzai.Item(intRow, 5) <> strSyu Then
                                        If flexBuzai.Item(intRow, 4) = "D" Or flexBuzai.Item(intRow, 4) = "V" Or _
                                            flexBuzai.Item(intRow, 4) = "v" Then
                                            System.Diagnostics.Debug.Print(CStr(intBaseBuzaiW))
                                        Else
                                            flexBuzai.Item(intRow, 5) = strSyu
                                        End If
                                    End If
                                End If

                                intPRow = flexPoint.FindRow(CStr(intBaseBuzaiW), 1, 0, False, True, False)
                                If intPRow <> -1 Then
                                    For intloopP = intPRow To flexPoint.Rows.Count - 1
                                        If flexPoint.Item(intloopP, 1) = intBaseSubW And _
                                            flexPoint.Item(intloopP, 0) = intBaseBuzaiW Then
                                            If flexPoint.Item(intloopP, 5) <> strSyu Then
                                                If flexPoint.Item(intloopP, 2) = "D" Or flexPoint.Item(intloopP, 2) = "V" Or _
                                                    flexPoint.Item(intloopP, 2) = "v" Then
                                                    System.Diagnostics.Debug.Print(CStr(intBaseBuzaiW))
                                                Else
                                                    flexPoint.Item(intloopP, 5) = strSyu
                                                End If
                                            End If

                                            Exit For
                                        End If
                                    Next
                                End If
                                intConnFlg = 1
                            ElseIf strSyuW = "H" Or strSyuW = "A" Or strSyuW = "a" Or strSyuW = "G" Or strSyuW = "h" Or strSyuW = "X" Or strSyuW = "Y" Then
                                ' These kinds are stamped like E and F and their entry is
                                ' finished.
                                intRow = flexBuzai.FindRow(CStr(intBaseBuzaiW), 1, 2, False, True, False)
                                If intRow <> -1 Then
                                    flexBuzai.Item(intRow, 1) = intHontaiID
                                    If flexBuzai.Item(intRow, 5) <> strSyu Then
                                        If flexBuzai.Item(intRow, 4) = "D" Or flexBuzai.Item(intRow, 4) = "V" Or _
                                            flexBuzai.Item(intRow, 4) = "v" Then
                                            System.Diagnostics.Debug.Print(CStr(intBaseBuzaiW))
                                        Else
                                            flexBuzai.Item(intRow, 5) = strSyu
                                        End If
                                    End If
                                End If

                                intPRow = flexPoint.FindRow(CStr(intBaseBuzaiW), 1, 0, False, True, False)
                                If intPRow <> -1 Then
                                    For intloopP = intPRow To flexPoint.Rows.Count - 1
                                        If flexPoint.Item(intloopP, 1) = intBaseSubW And _
                                            flexPoint.Item(intloopP, 0) = intBaseBuzaiW Then
                                            If flexPoint.Item(intloopP, 5) <> strSyu Then
                                                If flexPoint.Item(intloopP, 2) = "D" Or flexPoint.Item(intloopP, 2) = "V" Or _
                                                    flexPoint.Item(intloopP, 2) = "v" Then
                                                    System.Diagnostics.Debug.Print(CStr(intBaseBuzaiW))
                                                Else
                                                    flexPoint.Item(intloopP, 5) = strSyu
                                                End If
                                            End If

                                            Exit For
                                        End If
                                    Next
                                End If
                                intConnFlg = 1
                            ElseIf strSyuW = "R" Then
                                ' R answers are stamped and the entry stays, continuing next pass
                                ' from the R member and the end GetAite reported.
                                intRow = flexBuzai.FindRow(CStr(intBaseBuzaiW), 1, 2, False, True, False)
                                If intRow <> -1 Then
                                    flexBuzai.Item(intRow, 1) = intHontaiID
                                    If flexBuzai.Item(intRow, 5) <> strSyu Then
                                        If flexBuzai.Item(intRow, 4) = "D" Or flexBuzai.Item(intRow, 4) = "V" Or _
                                            flexBuzai.Item(intRow, 4) = "v" Then
                                            System.Diagnostics.Debug.Print(CStr(intBaseBuzaiW))
                                        Else
                                            flexBuzai.Item(intRow, 5) = strSyu
                                        End If
                                    End If
                                End If

                                intPRow = flexPoint.FindRow(CStr(intBaseBuzaiW), 1, 0, False, True, False)
                                If intPRow <> -1 Then
                                    For intloopP = intPRow To flexPoint.Rows.Count - 1
                                        If flexPoint.Item(intloopP, 1) = intBaseSubW And _
                                            flexPoint.Item(intloopP, 0) = intBaseBuzaiW Then
                                            If flexPoint.Item(intloopP, 5) <> strSyu Then
                                                If flexPoint.Item(intloopP, 2) = "D" Or flexPoint.Item(intloopP, 2) = "V" Or _
                                                    flexPoint.Item(intloopP, 2) = "v" Then
                                                    System.Diagnostics.Debug.Print(CStr(intBaseBuzaiW))
                                                Else
                                                    flexPoint.Item(intloopP, 5) = strSyu
                                                End If
                                            End If

                                            Exit For
                                        End If
                                    Next
                                End If
                                intConnFlg = 0
                            End If
                            ' A nested branch member or T kind is stamped like the outer one; if
                            ' it has more than one branch, its branches join the worklist and this
                            ' entry is dropped.
                            If AnsiLeftB(strSyuW, 1) = "B" Or AnsiLeftB(strSyuW, 1) = "C" Or AnsiLeftB(strSyuW, 1) = "c" Or AnsiLeftB(strSyuW, 1) = "T" Then
                                '分岐部材および接続部材は分岐元自己IDを前にして戻す

                                intRow = flexBuzai.FindRow(CStr(intBaseBuzaiW), 1, 2, False, True, False)
                                If intRow <> -1 Then
                                    flexBuzai.Item(intRow, 1) = intHontaiID
                                    If flexBuzai.Item(intRow, 5) <> strSyu Then
                                        If flexBuzai.Item(intRow, 4) = "D" Or flexBuzai.Item(intRow, 4) = "V" Or _
                                            flexBuzai.Item(intRow, 4) = "v" Then
                                            System.Diagnostics.Debug.Print(CStr(intBaseBuzaiW))
                                        Else
                                            flexBuzai.Item(intRow, 5) = strSyu
                                        End If
                                    End If
                                End If

                                intPRow = flexPoint.FindRow(CStr(intBaseBuzaiW), 1, 0, False, True, False)
                                If intPRow <> -1 Then
                                    For intloopP = intPRow To flexPoint.Rows.Count - 1
                                        If flexPoint.Item(intloopP, 1) = intBaseSubW And _
                                            flexPoint.Item(intloopP, 0) = intBaseBuzaiW Then
                                            If flexPoint.Item(intloopP, 5) <> strSyu Then
                                                If flexPoint.Item(intloopP, 2) = "D" Or flexPoint.Item(intloopP, 2) = "V" Or _
                                                    flexPoint.Item(intloopP, 2) = "v" Then
                                                    System.Diagnostics.Debug.Print(CStr(intBaseBuzaiW))
                                                Else
                                                    flexPoint.Item(intloopP, 5) = strSyu
                                                End If
                                            End If

                                            Exit For
                                        End If
                                    Next
                                End If
                                intBCuntW = GetBungiCnt(intBaseBuzaiW, vntBungiNo)
                                ' With a count of 0 or 1 the flag keeps the value it already had,
                                ' so the entry simply continues from this member as a plain link.
                                If intBCuntW > 1 Then
                                    intRetubanW = 0
                                    strBuzaisW = ""
                                    strSubsW = ""
                                    ' Copies every current slot in order, blanks included, so
                                    ' positions stay aligned with intLoop; earlier slots already
                                    ' hold their new pair or "", and later ones are still
                                    ' unprocessed.
                                    For intRetubanW = 0 To strZStrings.GetUpperBound(0)
                                        If intRetubanW > 0 Then
                                            strBuzaisW = strBuzaisW & ","
                                            strSubsW = strSubsW & ","
                                        End If
                                        strBuzaisW = strBuzaisW & strZStrings(intRetubanW)
                                        strSubsW = strSubsW & strZStrings2(intRetubanW)
                                    Next

                                    ' Example: the pass lists are "30,31" / "1,2" and slot 0
                                    ' reaches member 40 with branches 2 and 3; the lists become
                                    ' "30,31,40,40" / "1,2,2,3", slot 0 is then blanked, slot 1 is
                                    ' processed normally, and the next pass gets slot 1's result
                                    ' plus both 40 entries.
                                    For intIndex = 0 To intBCuntW - 1
                                        If strBuzaisW <> "" Then
                                            strBuzaisW = strBuzaisW & ","
                                            strSubsW = strSubsW & ","
                                        End If
                                        strBuzaisW = strBuzaisW & intBaseBuzaiW
                                        strSubsW = strSubsW & vntBungiNo(intIndex)
                                    Next

                                    ' The arrays are replaced here; because the copy kept the same
                                    ' order, the current slot and the rest of this pass still
                                    ' index the right entries.
                                    strZStrings = strBuzaisW.Split(","c)
                                    strZStrings2 = strSubsW.Split(","c)

                                    ' The current entry is dropped, since its branches now stand
                                    ' in for it.
                                    intConnFlg = 1
                                End If
                            End If
                        End If
                        ' P and p answers are stamped and then hop through flexConn exactly as in
                        ' the walk loop.
                        If strSyuW = "P" Or strSyuW = "p" Then
                            intRow = flexBuzai.FindRow(CStr(intBaseBuzaiW), 1, 2, False, True, False)
                            If intRow <> -1 Then
                                flexBuzai.Item(intRow, 1) = intHontaiID
                                If flexBuzai.Item(intRow, 5) <> strSyu Then
                                    If flexBuzai.Item(intRow, 4) = "D" Or flexBuzai.Item(intRow, 4) = "V" Or _
                                        flexBuzai.Item(intRow, 4) = "v" Then
                                        System.Diagnostics.Debug.Print(CStr(intBaseBuzaiW))
                                    Else
                                        flexBuzai.Item(intRow, 5) = strSyu
                                    End If
                                End If
                            End If

                            intPRow = flexPoint.FindRow(CStr(intBaseBuzaiW), 1, 0, False, True, False)
                            If intPRow <> -1 Then
                                For intloopP = intPRow To flexPoint.Rows.Count - 1
                                    If flexPoint.Item(intloopP, 1) = intBaseSubW And _
                                        flexPoint.Item(intloopP, 0) = intBaseBuzaiW Then
                                        If flexPoint.Item(intloopP, 5) <> strSyu Then
                                            If flexPoint.Item(intloopP, 2) = "D" Or flexPoint.Item(intloopP, 2) = "V" Or _
                                                flexPoint.Item(intloopP, 2) = "v" Then
                                                System.Diagnostics.Debug.Print(CStr(intBaseBuzaiW))
                                            Else
                                                flexPoint.Item(intloopP, 5) = strSyu
                                            End If
                                        End If

                                        Exit For
                                    End If
                                Next
                            End If

                            ' Declared with an initializer inside the block, so it is 0 each time
                            ' this block is entered.
                            Dim intConnCnt As Short = 0

                            ' The first flexConn row naming the member in either column supplies
                            ' the partner, which is queried at end 1 and stamped.
                            For intIndex = 1 To flexConn.Rows.Count - 1
                                If flexConn.Item(intIndex, 0) = intBaseBuzaiW Then
                                    intConnCnt = flexConn.Item(intIndex, 1)
                                End If
                                If flexConn.Item(intIndex, 1) = intBaseBuzaiW Then
                                    intConnCnt = flexConn.Item(intIndex, 0)
                                End If
                                If intConnCnt <> 0 Then
                                    intBaseBuzaiW = 0
                                    intBaseSubW = 0
                                    strSyuW = ""
                                    intAiteIDW = intConnCnt
                                    intAiteSubW = 1

                                    Call GetAite(intAiteIDW, intAiteSubW, intBaseBuzaiW, intBaseSubW, strSyuW, 0)
                                    intRow = flexBuzai.FindRow(CStr(intBaseBuzaiW), 1, 2, False, True, False)
                                    If intRow <> -1 Then
                                        flexBuzai.Item(intRow, 1) = intHontaiID
                                        If flexBuzai.Item(intRow, 5) <> strSyu Then
                                            If flexBuzai.Item(intRow, 4) = "D" Or flexBuzai.Item(intRow, 4) = "V" Or _
                                                flexBuzai.Item(intRow, 4) = "v" Then
                                                System.Diagnostics.Debug.Print(CStr(intBaseBuzaiW))
                                            Else
                                                flexBuzai.Item(intRow, 5) = strSyu
                                            End If
                                        End If
                                    End If

                                    intPRow = flexPoint.FindRow(CStr(intBaseBuzaiW), 1, 0, False, True, False)
                                    If intPRow <> -1 Then
                                        For intloopP = intPRow To flexPoint.Rows.Count - 1
                                            If flexPoint.Item(intloopP, 1) = intBaseSubW And _
                                                flexPoint.Item(intloopP, 0) = intBaseBuzaiW Then
                                                If flexPoint.Item(intloopP, 5) <> strSyu Then
                                                    If flexPoint.Item(intloopP, 2) = "D" Or flexPoint.Item(intloopP, 2) = "V" Or _
                                                        flexPoint.Item(intloopP, 2) = "v" Then
                                                        System.Diagnostics.Debug.Print(CStr(intBaseBuzaiW))
                                                    Else
                                                        flexPoint.Item(intloopP, 5) = strSyu
                                                    End If
                                                End If

                                                Exit For
                                            End If
                                        Next
                                    End If
                                    ' After a hop the entry stays and continues from the member
                                    ' beyond the partner; with no link row the flag keeps its
                                    ' earlier value and the entry continues from the P member.
                                    intConnFlg = 0
                                    Exit For
                                End If
                            Next


                        End If
                        ' A separate If rather than part of the chain, so after a P hop it tests
                        ' the kind of the member reached through the link, and such a member is
                        ' stamped here as well. These kinds keep the entry alive.
                        If strSyuW = "U" Or strSyuW = "S" Or strSyuW = "K" Or strSyuW = "J" Or strSyuW = "M" Or strSyuW = "L" Then
                            intRow = flexBuzai.FindRow(CStr(intBaseBuzaiW), 1, 2, False, True, False)
                            If intRow <> -1 Then
                                flexBuzai.Item(intRow, 1) = intHontaiID
                                If flexBuzai.Item(intRow, 5) <> strSyu Then
                                    If flexBuzai.Item(intRow, 4) = "D" Or flexBuzai.Item(intRow, 4) = "V" Or _
                                        flexBuzai.Item(intRow, 4) = "v" Then
                                        System.Diagnostics.Debug.Print(CStr(intBaseBuzaiW))
                                    Else
                                        flexBuzai.Item(intRow, 5) = strSyu
                                    End If
                                End If
                            End If

                            intPRow = flexPoint.FindRow(CStr(intBaseBuzaiW), 1, 0, False, True, False)
                            If intPRow <> -1 Then
                                For intloopP = intPRow To flexPoint.Rows.Count - 1
                                    If flexPoint.Item(intloopP, 1) = intBaseSubW And _
                                        flexPoint.Item(intloopP, 0) = intBaseBuzaiW Then
                                        If flexPoint.Item(intloopP, 5) <> strSyu Then
                                            If flexPoint.Item(intloopP, 2) = "D" Or flexPoint.Item(intloopP, 2) = "V" Or _
                                                flexPoint.Item(intloopP, 2) = "v" Then
                                                System.Diagnostics.Debug.Print(CStr(intBaseBuzaiW))
                                            Else
                                                flexPoint.Item(intloopP, 5) = strSyu
                                            End If
                                        End If

                                        Exit For
                                    End If
                                Next
                            End If

                            intConnFlg = 0

                        End If
                        ' Applies the flag: a blank slot is dropped at the rebuild below, while a
                        ' kept slot takes the pair the walk has reached.
                        If intConnFlg = 1 Then
                            strZStrings(intLoop) = ""
                            strZStrings2(intLoop) = ""
                        Else
                            strZStrings(intLoop) = CStr(intBaseBuzaiW)
                            strZStrings2(intLoop) = CStr(intBaseSubW)
                        End If
                    Next

                    ' Joins only non-blank slots, so ["","45","40","40"] / ["","1","2","3"]
                    ' becomes "45,40,40" / "1,2,3"; an all-blank pass leaves strBuzaisW empty and
                    ' ends the loop.
                    strBuzaisW = ""
                    strSubsW = ""
                    For intLoop = 0 To strZStrings.GetUpperBound(0)
                        If strZStrings(intLoop) <> "" Then
                            If strBuzaisW <> "" Then
                                strBuzaisW = strBuzaisW & ","
                                strSubsW = strSubsW & ","
                            End If
                            strBuzaisW = strBuzaisW & strZStrings(intLoop)
                            strSubsW = strSubsW & strZStrings2(intLoop)
                        End If
                    Next
                    ' Clearing the pair each pass means a normal end of this loop leaves member 0,
                    ' which ends the outer walk at its top check; only the Exit Do paths above
                    ' leave a pair to continue from.
                    intBaseBuzaiW = 0
                    intBaseSubW = 0
                Loop
            End If

        Loop
    End Function
End Class
