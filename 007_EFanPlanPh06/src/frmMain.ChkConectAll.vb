' Validates every main unit listed in flexSystem, showing a message and returning False at the
' first failure and True only when all rows pass. For each unit it counts the connected points of
' each connection type in flexPoint and compares the count with the min and max values read after
' SetConectMinMax. It swaps the RA/SA and EA/OA limits when the row's column 31 and mintRotation
' are both 1. It then checks the bathroom terminal count from columns 27 and 28 and, for each
' terminal, walks the point links in flexPoint (and flexConn for P/p codes) from the chosen RA
' point, collecting R/RT elements along the way. The part reached is checked against tbl_grille_V,
' and collected elements may be confirmed through diaDuctSyuruiChk, which can select the shape and
' switch the drawing instead of passing.
Option Strict Off
Option Explicit On
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '配列コントロール

    Public Function chkConectAll() As Boolean
        Dim intConectMax, intConectMin, intMaxCount As Short
        Dim intMin, i, j, k, l As Short
        Dim intZumenID, intConer As Short
        Dim intConectCount As Short
        Dim strName As String
        Dim strMessage As String
        ' Seven slots exist, but only the five filled below are visited by the 0 To 4 loop.
        Dim strConect(6) As String

        intMin = 0
        intMaxCount = 0
        intConectCount = 0
        k = 0
        ' Every Exit Function below returns this False.
        chkConectAll = False

        strConect(0) = "WC"
        strConect(1) = "RA"
        strConect(2) = "SA"
        strConect(3) = "EA"
        strConect(4) = "OA"

        ' Row 0 is the header, so units start at row 1; a grid with no unit rows goes straight to
        ' returning True.
        For i = 1 To flexSystem.Rows.Count - 1
            strName = flexSystem.Item(i, 1)

            '各接続MIN・MAXを取得
            SetConectMinMax(strName)
            ' k is this unit's swap flag: 1 exchanges the RA/SA limits and the EA/OA limits below.
            ' It is reset per row and reused later as a loop counter, so it holds the flag only
            ' through the connection-count loop.
            k = 0

            If flexSystem.Item(i, 31) = 1 Then
                If mintRotation = 1 Then
                    'SA/RA入れ替え
                    k = 1
                End If
            End If

            ' Column 9 of the unit row is matched against column 0 of flexPoint, both in the count
            ' below and in the RA search of the bathroom check.
            intZumenID = flexSystem.Item(i, 9)

            For intConectCount = 0 To 4
                intMin = 0
                intMaxCount = 0

                ' Counts this unit's points of the current type, leaving out points whose column 7
                ' is 9999. For example, three RA rows with one 9999 give intMaxCount = 2.
                For l = 1 To flexPoint.Rows.Count - 1
                    If flexPoint.Item(l, 0) = intZumenID Then
                        If flexPoint.Item(l, 5) = strConect(intConectCount) Then
                            If flexPoint.Item(l, 7) <> 9999 Then
                                intMaxCount = intMaxCount + 1
                            End If
                        End If
                    End If
                Next

                ' With k = 1 the partner type's limits are used; for example, an RA count is then
                ' compared with mintSA's MinCnt and MaxCnt.
                Select Case strConect(intConectCount)
                    Case "WC"
                        intConectMin = mintWC.MinCnt
                        intConectMax = mintWC.MaxCnt

                    Case "RA"
                        If k = 1 Then
                            intConectMin = mintSA.MinCnt
                            intConectMax = mintSA.MaxCnt
                        Else
                            intConectMin = mintRA.MinCnt
                            intConectMax = mintRA.MaxCnt
                        End If

                    Case "SA"
                        If k = 1 Then
                            intConectMin = mintRA.MinCnt
                            intConectMax = mintRA.MaxCnt
                        Else
                            intConectMin = mintSA.MinCnt
                            intConectMax = mintSA.MaxCnt
                        End If

                    Case "BR"
                        intConectMin = mintBR.MinCnt
                        intConectMax = mintBR.MaxCnt

                    Case "EA"
                        If k = 1 Then
                            intConectMin = mintOA.MinCnt
                            intConectMax = mintOA.MaxCnt
                        Else
                            intConectMin = mintEA.MinCnt
                            intConectMax = mintEA.MaxCnt
                        End If

                    Case "OA"
                        If k = 1 Then
                            intConectMin = mintEA.MinCnt
                            intConectMax = mintEA.MaxCnt
                        Else
                            intConectMin = mintOA.MinCnt
                            intConectMax = mintOA.MaxCnt
                        End If

                End Select

                ' A MaxCnt of 0 skips both the max and the min check for that type. Otherwise the
                ' max check comes first. For example, min 1, max 2 and a count of 3 report the
                ' maximum and return False.
                If intConectMax = 0 Then
                    '未設定MAXは抜ける
                ElseIf intMaxCount > intConectMax Then
                    strMessage = "本体( " & strName & " ) の " & strConect(intConectCount) & " 最大接続口数は、" & intConectMax & " 個です。" & vbCrLf & "接続口を確認して下さい。" & vbCrLf & "　未使用欄をチェックして使用しない接続口を決定して下さい。"
                    MsgBox(strMessage, 64, "接続ﾁｪｯｸ")
                    Exit Function
                ElseIf intMaxCount < intConectMin Then
                    strMessage = "本体( " & strName & " ) の " & strConect(intConectCount) & " 最低接続口数は、" & intConectMin & " 個です。" & vbCrLf & "未使用とした 接続口を確認して下さい。"
                    MsgBox(strMessage, 64, "未接続ﾁｪｯｸ")
                    Exit Function
                End If
            Next


            '-------------------------------------------------------------- 浴室チェック --------------------------------------------------------------
            Dim intBrCnt, intBrCnt_All, intBrCnt_ALL_A, intBrCnt_ALL_B, intBrCnt_Sel As Short
            Dim strLastZeta As String
            Dim intZeta, intZetaHaba, intSend As Short
            Dim intWc As Short
            Dim strBikou As String
            Dim strUpperDuct As String
            Dim orgZukei As Zukei
            Dim intCnt, intCnt2 As Short
            Dim arrTemp() As String
            Dim strHinbanWH As String = ""
            Dim strHinbanDefault As String = ""
            Dim intUpperPoint, intPoint, intP, intDID As Short
            Dim intFilter, intVolume, intElbow As Short
            Dim intPPPDID, intPPPP, intPPDID, intPPP As Short
            Dim strTemp() As String
            Dim intChkPoint As Short
            Dim strNarabi, strLeft As String

            intBrCnt_All = 0
            intBrCnt_Sel = 0
            intBrCnt_ALL_A = 0
            intBrCnt_ALL_B = 0
            intWc = 0
            intBrCnt = 0
            strLastZeta = ""
            intPoint = 0
            orgZukei = Nothing
            ReDim arrTemp(-1)
            strBikou = ""

            '浴室端末がある場合
            If Trim(flexSystem.Item(i, 27)) <> "" Then
                intBrCnt_All = intBrCnt_All + 1
                intBrCnt_ALL_A = AnsiRightB(flexSystem.Item(i, 27), 1)
            End If
            If Trim(flexSystem.Item(i, 28)) <> "" Then
                intBrCnt_All = intBrCnt_All + 1
                intBrCnt_ALL_B = AnsiRightB(flexSystem.Item(i, 28), 1)
            End If
            ' A MinCnt of 999 skips the bathroom count limits. Otherwise, fewer terminals than
            ' MinCnt or more than MaxCnt ends the check with False.
            If mintBR.MinCnt = 999 Then     'エラーデータ？
            ElseIf intBrCnt_All < mintBR.MinCnt Then
                strMessage = "本体( " & strName & " ) の 浴室端末が設定されていません。" & vbCrLf & "浴室端末の位置を設定して下さい。"
                MsgBox(strMessage, 64, "接続ﾁｪｯｸ")
                Exit Function
            ElseIf intBrCnt_All > mintBR.MaxCnt Then
                strMessage = "本体( " & strName & " ) の 浴室端末の最大接続数は、" & mintBR.MaxCnt & " 個です。" & vbCrLf & "浴室端末の位置を確認して下さい。"
                MsgBox(strMessage, 64, "接続ﾁｪｯｸ")
                Exit Function
            End If

            ' A unit without bathroom terminals needs no path check, so the loop moves on to the
            ' next unit.
            If intBrCnt_All = 0 Then
                Continue For
            End If

            ' Column 27's terminal is taken first and its number cleared, so the second pass takes
            ' column 28's. For example, cells ending in 2 and 1 visit the second RA point and then
            ' the first.
            For intBrCnt = 0 To intBrCnt_All - 1
                If intBrCnt_ALL_A > 0 Then
                    intBrCnt_Sel = intBrCnt_ALL_A
                    intBrCnt_ALL_A = 0
                ElseIf intBrCnt_ALL_B > 0 Then
                    intBrCnt_Sel = intBrCnt_ALL_B
                    intBrCnt_ALL_B = 0
                End If

                intWc = 0
                strBikou = ""

                ' FindRow gives the first flexPoint row whose column 0 equals the unit ID. The RA
                ' rows among the 21 rows from there are counted until the count equals the
                ' selected number.
                intUpperPoint = flexPoint.FindRow(CStr(intZumenID), 1, 0, False, True, False)

                For j = 0 To 20
                    If flexPoint.Item(intUpperPoint + j, 5) = "RA" Then
                        intWc = intWc + 1
                        If intWc = intBrCnt_Sel Then
                            intConer = intUpperPoint + j
                            Exit For
                        End If
                    End If
                Next

                ' Columns 7, 8 and 9 of a point give the ID reached through it, the point number
                ' on that ID, and the code that decides how the walk continues.
                intZeta = flexPoint.Item(intConer, 7)
                intZetaHaba = flexPoint.Item(intConer, 8)

                strUpperDuct = flexPoint.Item(intConer, 9)

                ' For R and RT the point number is flipped (1 to 2, anything else to 1), so the
                ' next lookup uses the other point. The reached ID is added to the comma list
                ' strBikou for the confirmation step at the end.
                If strUpperDuct = "R" Or strUpperDuct = "RT" Then
                    If intZetaHaba = 1 Then
                        intZetaHaba = 2
                    Else
                        intZetaHaba = 1
                    End If
                    If strBikou <> "" Then
                        strBikou = strBikou & ","
                    End If
                    strBikou = strBikou & intZeta
                End If

                ' U flips the point number the same way but is not recorded in strBikou.
                If strUpperDuct = "U" Then
                    If intZetaHaba = 1 Then
                        intZetaHaba = 2
                    Else
                        intZetaHaba = 1
                    End If
                End If

                If AnsiLeftB(strLastZeta, 1) = "B" Or AnsiLeftB(strLastZeta, 1) = "C" Or AnsiLeftB(strLastZeta, 1) = "c" Or AnsiLeftB(strLastZeta, 1) = "T" Then
                    If intZetaHaba = 1 Then
                        intZetaHaba = 2
                    End If
                End If


                ' 9999 is the value the connection count leaves out, so there is no linked ID to
                ' follow and this terminal is skipped.
                If intZeta = 9999 Then
                    Continue For
                End If

                ' intDID stays 0 if no stopping code is met within 21 hops, which skips the part
                ' checks below for this terminal.
                intDID = 0

                For intP = 0 To 20
                    ' Each hop finds the first row of the current ID, then the row within the next
                    ' 21 whose column 1 equals the wanted point number, and reads the next ID,
                    ' point number and code from it.
                    intUpperPoint = flexPoint.FindRow(CStr(intZeta), 1, 0, False, True, False)

                    For j = 0 To 20
                        If flexPoint.Item(intUpperPoint + j, 1) = intZetaHaba Then
                            intUpperPoint = intUpperPoint + j
                            Exit For
                        End If
                    Next

                    intZeta = flexPoint.Item(intUpperPoint, 7)
                    intZetaHaba = flexPoint.Item(intUpperPoint, 8)

                    strUpperDuct = flexPoint.Item(intUpperPoint, 9)

                    ' These codes end the walk. The ID reached through this point becomes intDID,
                    ' the element whose part is checked below.
                    If strUpperDuct = "H" Or strUpperDuct = "A" Or strUpperDuct = "a" Or strUpperDuct = "h" Or strUpperDuct = "E" Or strUpperDuct = "F" Or strUpperDuct = "G" Or strUpperDuct = "X" Or strUpperDuct = "Y" Then
                        intDID = intZeta
                        Exit For
                    End If

                    If strUpperDuct = "R" Or strUpperDuct = "RT" Then
                        If intZetaHaba = 1 Then
                            intZetaHaba = 2
                        Else
                            intZetaHaba = 1
                        End If
                        If strBikou <> "" Then
                            strBikou = strBikou & ","
                        End If
                        strBikou = strBikou & intZeta
                    End If

                    ' These codes pass through by flipping the point number; M is handled in the
                    ' same way.
                    Select Case strUpperDuct
                        Case "J", "S", "U", "K", "L"
                            If intZetaHaba = 1 Then
                                intZetaHaba = 2
                            Else
                                intZetaHaba = 1
                            End If
                        Case "M"
                            '幅が1の時は
                            If intZetaHaba = 1 Then
                                intZetaHaba = 2
                            Else
                                intZetaHaba = 1
                            End If
                        ' For P, the first flexConn row holding the current ID in either column
                        ' replaces it with the other ID, continuing at point 1. With no such row,
                        ' the ID and point number stay as read.
                        Case "P"
                            intPPPDID = 0
                            intPPPP = 0
                            For intPPPP = 1 To flexConn.Rows.Count - 1
                                If flexConn.Item(intPPPP, 0) = intZeta Then
                                    intPPPDID = flexConn.Item(intPPPP, 1)
                                End If
                                If flexConn.Item(intPPPP, 1) = intZeta Then
                                    intPPPDID = flexConn.Item(intPPPP, 0)
                                End If
                                If intPPPDID <> 0 Then
                                    strUpperDuct = "P"
                                    intZeta = intPPPDID
                                    intZetaHaba = 1
                                    Exit For
                                End If
                            Next

                        ' p follows the same pairing as P, with its own counters.
                        Case "p"
                            intPPDID = 0
                            intPPP = 0
                            For intPPP = 1 To flexConn.Rows.Count - 1
                                If flexConn.Item(intPPP, 0) = intZeta Then
                                    intPPDID = flexConn.Item(intPPP, 1)
                                End If
                                If flexConn.Item(intPPP, 1) = intZeta Then
                                    intPPDID = flexConn.Item(intPPP, 0)
                                End If
                                If intPPDID <> 0 Then
                                    strUpperDuct = "p"
                                    intZeta = intPPDID
                                    intZetaHaba = 1
                                    Exit For
                                End If
                            Next

                    End Select

                Next

                ' The flexBuzai row whose column 2 equals intDID supplies the part number from
                ' column 3. It overwrites strName, so later messages name the part rather than the
                ' unit.
                If intDID > 0 Then
                    intPoint = flexBuzai.FindRow(CStr(intDID), 1, 2, False, True, False)
                    strName = flexBuzai.Item(intPoint, 3)

                    intFilter = 0
                    intVolume = 0
                    intElbow = 0

                    ' Finds the drawing shape whose field at index 6 equals intDID; orgZukei is
                    ' cleared on each miss, so after the loop it holds only a matching shape.
                    For j = 1 To basZumen.mcolZukeis.Count

                        orgZukei = basZumen.mcolZukeis.Item(j)
                        intCnt = SplitStringByDelimiter(orgZukei.strStrings, arrTemp, ",")

                        If CIntSafty(arrTemp(6)) = intDID Then
                            Exit For
                        End If

                        orgZukei = Nothing

                    Next j

                    intCnt = SplitStringByDelimiter(orgZukei.strStrings, arrTemp, ",")

                    ' A shape string with 10 fields gets a trailing comma so that index 10 exists
                    ' as an empty field; this changes the shape's stored string.
                    If intCnt = 10 Then
                        orgZukei.strStrings = orgZukei.strStrings & ","
                        intCnt = SplitStringByDelimiter(orgZukei.strStrings, arrTemp, ",")
                    End If

                    'Filter,Volume,Elbow
                    If intCnt > 1 Then
                        ' Field 10 packs three one-byte flags. For example, "101" gives filter 1,
                        ' volume 0 and elbow 1, while a blank field leaves all three at 0.
                        If Trim(arrTemp(10)) <> "" Then
                            intFilter = CIntSafty(AnsiLeftB(arrTemp(10), 1))       'Filter
                            intVolume = CIntSafty(AnsiMidB(arrTemp(10), 2, 1))     'Volume
                            intElbow = CIntSafty(AnsiRightB(arrTemp(10), 1))       'Elbow
                        End If
                    End If

                    ' The part number is passed as a parameter, while the three flags are
                    ' concatenated into the SQL as numbers.
                    gcmdMst.CommandText = "select * from tbl_grille_V"
                    gcmdMst.CommandText = gcmdMst.CommandText & " WHERE zetaRA<>999"
                    gcmdMst.CommandText = gcmdMst.CommandText & " AND Hinban_GR=?"
                    gcmdMst.CommandText = gcmdMst.CommandText & " AND filter_Flg=" & intFilter
                    gcmdMst.CommandText = gcmdMst.CommandText & " AND Volume_Flg=" & intVolume
                    gcmdMst.CommandText = gcmdMst.CommandText & " AND Elbow_Flg=" & intElbow
                    gcmdMst.CommandText = gcmdMst.CommandText & " Order by duct,Hinban_GR"
                    gcmdMst.Parameters.Clear()
                    gcmdMst.Parameters.AddWithValue("Hinban_GR", strName)

                    intCnt2 = 0
                    ' Any returned row with youto_Yokusitu equal to 0 rejects the part. With no
                    ' rows the part passes.
                    gdbRDMst = gcmdMst.ExecuteReader

                    'データの取得
                    Do While gdbRDMst.Read
                        If CIntSafty(gdbRDMst.Item("youto_Yokusitu")) = 0 Then
                            intCnt2 = 1
                        End If
                    Loop

                    'データの取得の終了
                    gdbRDMst.Close()
                    gcmdMst.Parameters.Clear()

                    ' On rejection, the shape for intDID is marked selected before the check
                    ' returns False.
                    If intCnt2 = 1 Then
                        strMessage = strName & " は浴室には使用できません。" & vbCrLf & "品番を選び直してください。"
                        MsgBox(strMessage, 64, "浴室端末ﾁｪｯｸ")

                        For j = 1 To basZumen.mcolZukeis.Count
                            orgZukei = basZumen.mcolZukeis.Item(j)
                            intCnt = SplitStringByDelimiter(orgZukei.strStrings, arrTemp, ",")
                            If CIntSafty(arrTemp(6)) = intDID Then
                                orgZukei.blnSelect = True
                                Exit For
                            End If

                            orgZukei = Nothing
                        Next j

                        Exit Function
                    End If


                    ' Second step: each ID recorded in strBikou is looked up in flexBuzai by
                    ' column 2; a -1 result is skipped.
                    ReDim strTemp(-1)
                    intChkPoint = 0
                    strNarabi = ""
                    intSend = 0

                    intCnt = SplitStringByDelimiter(strBikou, strTemp, ",")

                    ' The upper bound is evaluated once, so reassigning intCnt inside the k loop
                    ' does not change how many entries are visited.
                    For j = 0 To intCnt - 1

                        intChkPoint = flexBuzai.FindRow(strTemp(j), 1, 2, False, True, False)

                        If intChkPoint <> -1 Then
                            strNarabi = flexBuzai.Item(intChkPoint, 15)
                            strLeft = AnsiLeftB(strNarabi, 1)

                            ' An element whose column 15 starts with N opens the dialog with
                            ' mintBRChk set to 1; Cancel ends the check with False.
                            If strLeft = "N" Then

                                diaDuctSyuruiChk.mintBRChk = 1

                                If diaDuctSyuruiChk.ShowDialog() = Windows.Forms.DialogResult.Cancel Then
                                    diaDuctSyuruiChk.Dispose()
                                    Exit Function
                                End If

                                ' When mintSymbolChk_OK is 1, the element's shape is selected,
                                ' mode 2 set, the view repainted and False returned. Any other
                                ' result disposes the dialog and goes on to the next entry.
                                If diaDuctSyuruiChk.mintSymbolChk_OK = 1 Then

                                    diaDuctSyuruiChk.Dispose()

                                    ' k is reused here as a loop index, since the swap flag is no
                                    ' longer read. The number from field 6 is compared with the
                                    ' string entry through late-bound conversion.
                                    For k = 1 To basZumen.mcolZukeis.Count
                                        orgZukei = basZumen.mcolZukeis.Item(k)
                                        intCnt = SplitStringByDelimiter(orgZukei.strStrings, arrTemp, ",")
                                        If CIntSafty(arrTemp(6)) = strTemp(j) Then
                                            orgZukei.blnSelect = True

                                            intSend = orgZukei.intZumenID
                                            orgZukei = Nothing
                                            Exit For
                                        End If
                                        orgZukei = Nothing
                                    Next k
                                    ' Tab indexes are zero-based, so drawing ID n is tab n - 1;
                                    ' the tab changes only when the shape's drawing differs from
                                    ' L_W.ZumenID.
                                    If intSend > 0 Then

                                        If intSend <> L_W.ZumenID Then

                                            TabControl.SelectedIndex = intSend - 1

                                        End If
                                        ' When a shape was found, intSend becomes L_W.ZumenID - 1
                                        ' for the repaint index. With no match it stays 0, and
                                        ' leadMain(0) is repainted.
                                        intSend = L_W.ZumenID - 1
                                    End If

                                    Call basZumen.ChangeMode(2)
                                    leadMain(intSend).ForceRepaint()

                                    Exit Function

                                Else

                                    diaDuctSyuruiChk.Dispose()

                                End If
                            End If

                        End If

                    Next

                End If

            Next

        Next

        ' Reached only when every unit has passed every check.
        chkConectAll = True

    End Function

End Class
