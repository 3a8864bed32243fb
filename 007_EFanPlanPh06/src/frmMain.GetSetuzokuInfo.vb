' Classifies a device from the flag code its part number yields, reads a related part number from
' flexBuzai, and traces where each of the device's connection points leads through flexPoint. The
' flag code sets intCk and the fan type, and only a nonzero fan type triggers the strHoodHinban
' lookup. Up to four connection points of the part are then followed hop by hop. At each hop the
' chain switches to the far port of two-port parts and uses flexConn to jump across P and p parts.
' A chain ends at a terminal symbol, at ID 9999 or after 999 hops. Results come back through the
' ByRef strings as comma-separated lists of IDs, ports and symbols along each chain.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid
Imports System.Runtime.InteropServices.Marshal

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    '''<summary>機器のコードからファン種別を判定し、
    ''' フード品番と接続先情報を取得する
    ''' </summary>
    Private Sub GetSetuzokuInfo(ByVal intBuzaiID As Short, ByVal strHinban As String, ByRef intFanType As Short, ByRef strHoodHinban As String, _
            ByRef intHonSetuCnt As Short, ByRef intCk As Short, ByRef strSetuzokuAiteID_0 As String, ByRef strSetuzokuAiteSubNo_0 As String, ByRef strSetuzokuAiteKigou_0 As String, _
            ByRef strSetuzokuAiteID_1 As String, ByRef strSetuzokuAiteSubNo_1 As String, ByRef strSetuzokuAiteKigou_1 As String, _
            ByRef strSetuzokuAiteID_2 As String, ByRef strSetuzokuAiteSubNo_2 As String, ByRef strSetuzokuAiteKigou_2 As String, _
            ByRef strSetuzokuAiteID_3 As String, ByRef strSetuzokuAiteSubNo_3 As String, ByRef strSetuzokuAiteKigou_3 As String, _
            ByVal intMode As Short)
        Dim i As Short
        Dim Ret As Short
        Dim intRow As Short
        Dim intCord As Integer
        Dim intTmpBuzaiID() As Short
        Dim intTmpBuzaiSubNo() As Short
        Dim intOKSu As Short

        Dim intFootSu As Short
        Dim intRecessedSu As Short
        Dim intOKSu_C As Integer
        Dim intOKSu_R As Integer
        Dim strSetuzokuINFO() As String
        Dim intSetuBuzaiID() As Short
        Dim intSetuzokuID As Short
        Dim intSetuzokuSubNo As Short
        Dim strSetuzokuKigou() As String
        Dim intNo As Short
        Dim intNaka As Short
        Dim intTen As Short
        Dim z As Short

        ' The flag code is read once from the part number; every IsXxx check and the digit split
        ' below test this same value.
        intCord = basSetData.GetKikiFlg_N(strHinban)
        intRow = 0
        i = 0
        z = 0

        ' intCk is only ever set to 1 in this routine, never cleared, so the caller must
        ' initialise it; any one of these six checks, or the later IsSizen_Ten check, is enough to
        ' raise it.
        If basKikiFlg_N.IsPaipe_All(intCord) = 1 Then
            intCk = 1
        End If
        If basKikiFlg_N.IsTen(intCord) = 1 Then
            intCk = 1
        End If
        If basKikiFlg_N.IsRenji(intCord) = 1 Then
            intCk = 1
        End If
        If basKikiFlg_N.IsBath_All(intCord) = 1 Then
            intCk = 1
        End If
        If basKikiFlg_N.IsKityou_Ten(intCord) = 1 Then
            intCk = 1
        End If
        If basKikiFlg_N.IsGyoumu_Case(intCord) = 1 Then
            intCk = 1
        End If
        intFanType = 0
        intOKSu_C = 0
        intOKSu_R = 0
        ' Int of the quotient splits the code into decimal digit groups: for intCord 130512,
        ' intOKSu_C is 13 and intOKSu_R is (130512 - 130000) / 100 = 5. Only the top group feeds
        ' the fan type.
        intOKSu_C = CInt(Int(intCord / 10000))
        intOKSu_R = CInt(Int((intCord - intOKSu_C * 10000) / 100))
        intFanType = intOKSu_C
        ' Empty Case arms do not fall through in VB, so 3, 4, 12, 9 and 10 keep their value. 13, 6
        ' and 2 survive only when a further flag check passes, and every other value becomes 0.
        Select Case intFanType
            Case 3
            Case 4
            Case 12
            Case 13
                ' A top group of 13 is mapped to 12 when IsGril_12 holds, so 12 and 13 end up
                ' sharing the value 12.
                If basKikiFlg_N.IsGril_12(intCord) = 1 Then
                    intFanType = 12
                Else
                    intFanType = 0
                End If
            Case 9, 10
            Case 6
                If basKikiFlg_N.IsKityou_Kabe(intCord) = 1 Then
                    intFanType = 6
                Else
                    intFanType = 0
                End If
            Case 2
                If basKikiFlg_N.IsBath_Kabe(intCord) = 1 Then
                    intFanType = 2
                Else
                    intFanType = 0
                End If
            Case 18
                intFanType = 0
            Case Else
                intFanType = 0
        End Select

        ' This check runs after the Select, so it overrides any fan type chosen above and also
        ' raises intCk.
        If basKikiFlg_N.IsSizen_Ten(intCord) = 1 Then
            intFanType = 0
            intCk = 1
        End If

        ' FindRow searches column 2 from row 1 for an exact, case-insensitive match without
        ' wrapping, and gives -1 when nothing matches. In that case i stays 0 and column 1 is
        ' matched against 0.
        intRow = flexBuzai.FindRow(CStr(intBuzaiID), 1, 2, False, True, False)
        If intRow <> -1 Then
            i = flexBuzai.Item(intRow, 1)
        End If
        ' strHoodHinban is assigned only inside this block, so for fan type 0 the caller's value
        ' is left unchanged.
        If intFanType > 0 Then
            Dim intFindRow As Short
            intFindRow = 0
            intFindRow = flexBuzai.FindRow(CStr(i), intRow + 1, 1, False, True, False)
            If intFindRow = -1 Or intFindRow = intRow Then
                intFindRow = -1
            End If
            Dim intFindRow2 As Short
            intFindRow2 = 0
            intFindRow = -1
            ' The scan starts at the first row whose column 1 equals i and runs to the grid's end,
            ' taking the first such row marked E or F in column 4. Rows in between with another
            ' column 1 value are skipped and do not end the search.
            intFindRow2 = flexBuzai.FindRow(CStr(i), 1, 1, False, True, False)

            If intFindRow2 <> -1 Then
                For z = intFindRow2 To flexBuzai.Rows.Count - 1
                    If flexBuzai.Item(z, 1) = i Then
                        If flexBuzai.Item(z, 4) = "E" Or flexBuzai.Item(z, 4) = "F" Then
                            intFindRow = z
                            Exit For
                        End If
                    End If
                Next
            End If

            ' A group with no E or F row yields an empty string.
            If intFindRow = -1 Then
                strHoodHinban = ""
            Else
                strHoodHinban = flexBuzai.Item(intFindRow, 3)
            End If
        End If

        'Ph6.0追加 端末数切り替え対応
        ReDim intTmpBuzaiID(basSetDuctSheet.gintTanmatuMax)
        ' ReDim without Preserve gives fresh arrays indexed 0 to gintTanmatuMax, holding
        ' gintTanmatuMax + 1 connection points. The loop below turns the string slots from Nothing
        ' into empty strings.
        ReDim strSetuzokuINFO(basSetDuctSheet.gintTanmatuMax)
        ReDim intSetuBuzaiID(basSetDuctSheet.gintTanmatuMax)
        ReDim intTmpBuzaiSubNo(basSetDuctSheet.gintTanmatuMax)
        ReDim strSetuzokuKigou(basSetDuctSheet.gintTanmatuMax)
        intNaka = 0
        intTen = 0
        intOKSu = 0
        intRecessedSu = 0
        intFootSu = 0
        intRow = 0
        For z = 0 To basSetDuctSheet.gintTanmatuMax
            intSetuBuzaiID(z) = 0
            intTmpBuzaiSubNo(z) = 0
            intTmpBuzaiID(z) = 0
            strSetuzokuINFO(z) = ""
            strSetuzokuKigou(z) = ""
        Next z
        intHonSetuCnt = 0

        ' Each flexPoint row whose column 0 is this part adds one connection point in grid order.
        ' Column 7 gives the partner ID, column 8 the partner's port and column 9 its symbol.
        ' intHonSetuCnt ends as the number of such rows.
        For intRow = 1 To flexPoint.Rows.Count - 1
            If flexPoint.Item(intRow, 0) = intBuzaiID Then
                intTmpBuzaiID(intHonSetuCnt) = flexPoint.Item(intRow, 1)
                strSetuzokuINFO(intHonSetuCnt) = flexPoint.Item(intRow, 2)
                intSetuBuzaiID(intHonSetuCnt) = flexPoint.Item(intRow, 7)
                intTmpBuzaiSubNo(intHonSetuCnt) = flexPoint.Item(intRow, 8)
                strSetuzokuKigou(intHonSetuCnt) = flexPoint.Item(intRow, 9)
                ' Column 5 codes are tallied into local counters; WC counts toward both intNaka
                ' and intFootSu.
                If flexPoint.Item(intRow, 5) = "RA" Then
                    intNaka = intNaka + 1
                End If
                If flexPoint.Item(intRow, 5) = "SA" Then
                    intTen = intTen + 1
                End If
                If flexPoint.Item(intRow, 5) = "WC" Then
                    intNaka = intNaka + 1
                    intFootSu = intFootSu + 1
                End If
                If flexPoint.Item(intRow, 5) = "EA" Then
                    intOKSu = intOKSu + 1
                End If
                If flexPoint.Item(intRow, 5) = "OA" Then
                    intRecessedSu = intRecessedSu + 1
                End If
                intHonSetuCnt = intHonSetuCnt + 1
            End If
        Next intRow

        Ret = 0
        Dim intCordszs As Short
        intCordszs = 0
        Dim intNoType As Short
        Dim intBuziTSZS As Short
        Dim strKiKi_szs As String

        strKiKi_szs = ""
        intBuziTSZS = 0
        ' Each connection point is traced separately. The ByRef outputs for indices at or above
        ' intHonSetuCnt are not written, so they keep what the caller passed in.
        For intNo = 0 To (intHonSetuCnt - 1)
            Ret = intSetuBuzaiID(intNo)
            intCordszs = intTmpBuzaiSubNo(intNo)
            strKiKi_szs = strSetuzokuKigou(intNo)
            ' The symbol of the part just reached decides which of its ports the chain leaves by.
            ' For these two-port symbols, port 1 becomes 2 and any other value becomes 1, so
            ' arriving at an R part on port 2 continues from port 1.
            Select Case strKiKi_szs
                Case "R", "J", "S", "U", "K", "L"
                    If intCordszs = 1 Then
                        intCordszs = 2
                    Else
                        intCordszs = 1
                    End If
                Case "M"
                    If intCordszs = 1 Then
                        intCordszs = 2
                    Else
                        intCordszs = 1
                    End If
                Case "B", "C", "T", "c"
                    If intCordszs <> 1 Then
                        intCordszs = 1
                    Else
                        intCordszs = 2
                    End If
                Case "t"
                    If intCordszs <> 1 Then
                        intCordszs = 1
                    Else
                        intCordszs = 2
                    End If
                ' On this first hop a P or p part only moves from port 1 to 2; the flexConn jump
                ' applies only inside the walk below.
                Case "P", "p"
                    If intCordszs = 1 Then
                        intCordszs = 2
                    End If
                ' These symbols always continue from port 1, while symbols not listed keep the
                ' arriving port unchanged.
                Case "H", "A", "E", "F", "X", "Y", "h", "G", "a"
                    intCordszs = 1
            End Select
            ' Only four connection points have output slots; at a fifth the whole routine returns,
            ' so later points are not traced.
            Select Case intNo
                Case 0
                    strSetuzokuAiteID_0 = CStr(Ret)
                    strSetuzokuAiteSubNo_0 = CStr(intCordszs)
                    strSetuzokuAiteKigou_0 = strKiKi_szs
                Case 1
                    strSetuzokuAiteID_1 = CStr(Ret)
                    strSetuzokuAiteSubNo_1 = CStr(intCordszs)
                    strSetuzokuAiteKigou_1 = strKiKi_szs
                Case 2
                    strSetuzokuAiteID_2 = CStr(Ret)
                    strSetuzokuAiteSubNo_2 = CStr(intCordszs)
                    strSetuzokuAiteKigou_2 = strKiKi_szs
                Case 3
                    strSetuzokuAiteID_3 = CStr(Ret)
                    strSetuzokuAiteSubNo_3 = CStr(intCordszs)
                    strSetuzokuAiteKigou_3 = strKiKi_szs
                Case Else
                    Exit Sub
            End Select
            ' An ID of 9999 is treated as the end of a chain, so no walk starts from it.
            If Ret <> 9999 Then
                ' The walk is bounded to 999 hops, and each hop that finds a row appends one entry
                ' to the three lists for this connection point.
                For intBuziTSZS = 1 To 999
                    ' The next hop is the flexPoint row for part Ret on port intCordszs. If no row
                    ' matches, Ret and the symbol stay as they were, and the next pass works on
                    ' the same part again.
                    For intRow = 1 To flexPoint.Rows.Count - 1
                        If flexPoint.Item(intRow, 0) = Ret Then
                            If flexPoint.Item(intRow, 1) = intCordszs Then
                                Select Case intNo
                                    Case 0
                                        ' Entries are appended comma-separated in chain order. A
                                        ' first hop to part 15, then a row pointing to 22 and one
                                        ' pointing to 9999, gives "15,22,9999" in the ID string,
                                        ' with matching positions in the port and symbol strings.
                                        strSetuzokuAiteID_0 = strSetuzokuAiteID_0 & "," & CStr(flexPoint.Item(intRow, 7))
                                        strSetuzokuAiteSubNo_0 = strSetuzokuAiteSubNo_0 & "," & CStr(flexPoint.Item(intRow, 8))
                                        strSetuzokuAiteKigou_0 = strSetuzokuAiteKigou_0 & "," & CStr(flexPoint.Item(intRow, 9))
                                    Case 1
                                        strSetuzokuAiteID_1 = strSetuzokuAiteID_1 & "," & CStr(flexPoint.Item(intRow, 7))
                                        strSetuzokuAiteSubNo_1 = strSetuzokuAiteSubNo_1 & "," & CStr(flexPoint.Item(intRow, 8))
                                        strSetuzokuAiteKigou_1 = strSetuzokuAiteKigou_1 & "," & CStr(flexPoint.Item(intRow, 9))
                                    Case 2
                                        strSetuzokuAiteID_2 = strSetuzokuAiteID_2 & "," & CStr(flexPoint.Item(intRow, 7))
                                        strSetuzokuAiteSubNo_2 = strSetuzokuAiteSubNo_2 & "," & CStr(flexPoint.Item(intRow, 8))
                                        strSetuzokuAiteKigou_2 = strSetuzokuAiteKigou_2 & "," & CStr(flexPoint.Item(intRow, 9))
                                    Case 3
                                        strSetuzokuAiteID_3 = strSetuzokuAiteID_3 & "," & CStr(flexPoint.Item(intRow, 7))
                                        strSetuzokuAiteSubNo_3 = strSetuzokuAiteSubNo_3 & "," & CStr(flexPoint.Item(intRow, 8))
                                        strSetuzokuAiteKigou_3 = strSetuzokuAiteKigou_3 & "," & CStr(flexPoint.Item(intRow, 9))
                                End Select
                                ' The row's partner becomes the current part for the next hop, and
                                ' Exit For stops at the first matching row.
                                Ret = flexPoint.Item(intRow, 7)
                                intCordszs = flexPoint.Item(intRow, 8)
                                strKiKi_szs = flexPoint.Item(intRow, 9)
                                Exit For
                            End If
                        End If
                    Next intRow
                    ' Reaching 9999 ends the chain after that ID has been appended.
                    If Ret = 9999 Then Exit For
                    Select Case strKiKi_szs
                        Case "R", "J", "S", "U", "K", "L"
                            If intCordszs = 1 Then
                                intCordszs = 2
                            Else
                                intCordszs = 1
                            End If
                        Case "M"
                            If intCordszs = 1 Then
                                intCordszs = 2
                            Else
                                intCordszs = 1
                            End If
                        Case "B", "C", "T", "c"
                            If intCordszs <> 1 Then
                                intCordszs = 1
                            Else
                                intCordszs = 2
                            End If
                            ' With intMode 0 the chain stops at B, C, T and c parts once their
                            ' port is flipped; any other mode passes through them.
                            If intMode = 0 Then
                                Exit For
                            End If
                        Case "t"
                            If intCordszs <> 1 Then
                                intCordszs = 1
                            Else
                                intCordszs = 2
                            End If
                        Case "P", "p"
                            Dim intTY As Short
                            intTY = 0
                            ' flexConn pairs two part IDs in columns 0 and 1. The current P part
                            ' is swapped for its partner from the first row that names it in
                            ' either column, and the chain re-enters that partner on port 1. If no
                            ' row names it, Ret stays the same part.
                            For intTY = 1 To flexConn.Rows.Count - 1
                                If flexConn.Item(intTY, 0) = Ret Then
                                    Ret = flexConn.Item(intTY, 1)
                                    Exit For
                                ElseIf flexConn.Item(intTY, 1) = Ret Then
                                    Ret = flexConn.Item(intTY, 0)
                                    Exit For
                                End If
                            Next intTY
                            intCordszs = 1
                        ' These symbols mark chain ends, so the walk stops here once the part has
                        ' been appended.
                        Case "H", "A", "E", "F", "X", "Y", "h", "G", "a"
                            intCordszs = 1
                            Exit For
                    End Select
                Next intBuziTSZS
            End If
        Next intNo
    End Sub

End Class
