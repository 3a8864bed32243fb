' Removes the Zukei objects marked blnSelect from mcolZukeis, deletes or detaches the frmMain grid
' rows that refer to them, then calls ChangeMode(0) and repaints the LEAD control for drawing
' frmMain.mintDelZumenID. Each object's strStrings is split on commas: field 6 is the part ID that
' keys rows in flexBuzai, flexPoint, flexConn and the other part grids, field 5 is a parent ID and
' field 2 is a kind code. An outer loop follows flexConn pairs from the first P/p object deleted,
' selecting linked type 34/35 objects so the next pass deletes them too. Later passes drop related
' kitchen objects and, when a parent had an E/F row, the type 12/29/30 objects carrying that row's
' ID.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid

Partial Module basZumen

    '----------------------------------------------------
    '　機能：図面から図形を削除する
    '
    '　引数：
    '
    '　戻値：
    '
    '　備考：
    '
    '----------------------------------------------------
    Public Sub DeleteZukei()

        Dim c As Short
        Dim i As Short

        Dim strZukeiStrings As String = ""
        Dim strValues(-1) As String
        Dim objZukei As Zukei
        Dim objLead As AxTalsaZa.AxLEAD
        Dim lngFanID As Short
        Dim lngBuzaiID As Short
        Dim lngPoint1 As Short
        Dim lngPoint2 As Short
        ' lngPoint1Row holds grid row numbers returned by FindRow, but lngPoint2Row holds the
        ' column-1 ID of a flexConn pair, and lngPoint2 holds the column-0 ID of that pair.
        Dim lngPoint1Row As Short
        Dim lngPoint2Row As Short
        Dim lngPoint As Integer
        Dim lngMotherID As Short
        ' intFlg and intGazouID keep their values across the outer loop; they record the ID from a
        ' parent's E or F flexBuzai row so the final pass can remove the objects carrying it.
        Dim intFlg As Short = 0
        Dim intGazouID As Short = 0
        ' intJ is the part ID of the first P/p object deleted, and flg stops later P/p objects
        ' from overwriting it; lngK receives the partner ID from each flexConn row linked to intJ.
        Dim intI As Short
        Dim intJ As Short = 0
        Dim flg As Short = 0
        Dim lngK As Short
        Dim c2 As Short
        Dim strZukeiStrings2 As String
        Dim strValues2() As String
        Dim intZumenID As Short = frmMain.mintDelZumenID

        ' The control is taken from the drawing chosen by mintDelZumenID and is only used for the
        ' repaint at the end.
        objLead = frmMain.leadMain(intZumenID)

        ' Each pass deletes the selected objects. If a P/p object was deleted, it then removes one
        ' flexConn pair containing that object's ID and selects the linked type 34/35 object. The
        ' loop ends when no P/p object was deleted or no pair remains.
        Do While True

            ' The For bound is evaluated only once, so removals inside the loop leave the
            ' collection shorter than the bound; the next check stops the scan instead of reading
            ' past the end.
            For c = 1 To mcolZukeis.Count
                If c > mcolZukeis.Count Then Exit For
                ' In range mode 1 the scan stops one item early, so the last object in the
                ' collection is not examined in that mode.
                If mcintRangeMode = 1 Then
                    If c >= mcolZukeis.Count Then
                        Exit For
                    End If
                End If

                objZukei = mcolZukeis.Item(c)
                If objZukei.blnSelect = True Then
                    If objZukei.intType = 27 Or objZukei.intType = 28 _
                            Or objZukei.intType = 42 Or objZukei.intType = 29 Or objZukei.intType = 30 Or objZukei.intType = 31 Or objZukei.intType = 32 _
                            Or objZukei.intType = 54 Or objZukei.intType = 48 Or objZukei.intType = 34 Or objZukei.intType = 35 Or objZukei.intType = 36 _
                            Or objZukei.intType = 37 Or objZukei.intType = 38 Or objZukei.intType = 39 Or objZukei.intType = 40 Or objZukei.intType = 41 _
                            Or objZukei.intType = 55 Or objZukei.intType = 56 Or objZukei.intType = 57 Or objZukei.intType = 58 Or objZukei.intType = 33 _
                            Or objZukei.intType = 49 Or objZukei.intType = 50 Or objZukei.intType = 51 Or objZukei.intType = 59 Or objZukei.intType = 60 _
                            Or objZukei.intType = 61 Or objZukei.intType = 63 Or objZukei.intType = 62 Then

                    ElseIf objZukei.intType = 43 And L_W.PhaseNo = 9 Then

                    End If

                    ' Per-object state is reset here. PAC_Kousei.SW decides later whether this
                    ' object is removed directly, and Get_KouseiPAC_Data may have left it at 1
                    ' while handling a previous object.
                    lngPoint1 = 0 : lngPoint2 = 0
                    lngPoint1Row = 0 : lngPoint2Row = 0
                    PAC_Kousei.SW = 0
                    lngPoint = 0

                    'コネクタの始端と終端の削除依頼旨を設定する
                    If objZukei.strKigou = "A" Or objZukei.strKigou = "a" Or objZukei.strKigou = "G" Or objZukei.strKigou = "H" Then
                        ' lngValue7 marks a connector end. With 1, the fan ID is looked up in
                        ' flexConn column 0; with any other positive value, in column 1. The
                        ' partner ID is then read from the other column of the same row.
                        lngPoint1 = objZukei.lngValue7
                        If lngPoint1 > 0 Then
                            i = basCommon.SplitStringByDelimiter(objZukei.strStrings, strValues, ",")
                            If i > 5 Then
                                lngFanID = CShort(strValues(6))
                                If lngPoint1 = 1 Then
                                    lngPoint2 = lngFanID
                                    ' FindRow searches from row 1 in the given column for a
                                    ' case-insensitive, whole-text match without wrapping, and
                                    ' returns -1 when there is none.
                                    lngPoint1Row = frmMain.flexConn.FindRow(CStr(lngPoint2), 1, 0, False, True, False)
                                    If lngPoint1Row <> -1 Then
                                        lngPoint2Row = CShort(frmMain.flexConn.Item(lngPoint1Row, 1))
                                    End If
                                Else
                                    lngPoint2Row = lngFanID
                                    lngPoint1Row = frmMain.flexConn.FindRow(CStr(lngPoint2Row), 1, 1, False, True, False)
                                    If lngPoint1Row <> -1 Then
                                        lngPoint2 = CShort(frmMain.flexConn.Item(lngPoint1Row, 0))
                                    End If
                                End If
                            End If
                        End If
                        ' lngPoint is the fan ID times 1000, the key of a further flexConn row
                        ' removed near the end. For example, fan ID 7 gives 7000, while fan ID 1
                        ' gives 1000, which the later "> 1000" test skips.
                        lngPoint = 0
                        i = basCommon.SplitStringByDelimiter(objZukei.strStrings, strValues, ",")
                        If i > 5 Then
                            lngFanID = CShort(strValues(6))
                            lngPoint = lngFanID * 1000
                        End If
                    End If

                    ' Processing any object makes strZukeiStrings non-empty, which turns on the
                    ' kitchen cleanup after the scan; nothing clears it again during this call.
                    strZukeiStrings = objZukei.strStrings

                    '建物属性の削除
                    If objZukei.strKigou = "D" Or objZukei.strKigou = "V" Or objZukei.strKigou = "v" Then
                        i = basCommon.SplitStringByDelimiter(objZukei.strStrings, strValues, ",")
                        ' Field 5 is read as the parent ID and field 6 as the part ID.
                        lngMotherID = basCommon.CIntSafty(strValues(5))
                        lngBuzaiID = basCommon.CIntSafty(strValues(6))

                        ' When Get_KouseiPAC_Data sets SW to 1, both IDs are replaced by the main
                        ' part and parent IDs, so the rest of this block and the PAC removal
                        ' further down work on the whole composition.
                        Call basPAC_DATA.Get_KouseiPAC_Data(lngBuzaiID)
                        If PAC_Kousei.SW = 1 Then
                            lngBuzaiID = PAC_Kousei.HontBuzaiID
                            lngMotherID = PAC_Kousei.HontID
                        End If

                        ' Removes the first flexSystem row whose column 5 holds the part ID. A
                        ' directly following "*局所" row is removed first, so index i still points
                        ' at the part row when that row is removed.
                        For i = 1 To frmMain.flexSystem.Rows.Count - 1
                            If frmMain.flexSystem.Item(i, 5) = lngBuzaiID Then
                                If i <> frmMain.flexSystem.Rows.Count - 1 Then
                                    If frmMain.flexSystem.Item(i + 1, 2) = "*局所" Then
                                        frmMain.flexSystem.RemoveItem(i + 1)
                                    End If
                                End If
                                frmMain.flexSystem.RemoveItem(i)
                                Exit For
                            End If
                        Next

                        ' Option Strict Off lets the string in field 2 be compared with numbers.
                        ' For these kind codes, the parent's E/F and R rows in flexBuzai are
                        ' removed as well.
                        If strValues(2) = 3 Or strValues(2) = 4 Or strValues(2) = 1 Or _
                                strValues(2) = 24 Or strValues(2) = 9 Or strValues(2) = 23 Or _
                                strValues(2) = 12 Or strValues(2) = 14 Or strValues(2) = 41 Or _
                                strValues(2) = 92 Or strValues(2) = 11 Or strValues(2) = 15 Or _
                                strValues(2) = 16 Or strValues(2) = 120 Then    'ブース・室・囲い追加
                            Dim lngBS_Row As Short
                            Dim lngShitu_Row As Short
                            lngBS_Row = -1
                            lngShitu_Row = -1
                            ' Scans the rows whose column 1 is the parent ID. An E or F row
                            ' supplies the ID kept in lngBS_Row and intFlg and sets intGazouID for
                            ' the final pass. An R row supplies lngShitu_Row. The scan stops once
                            ' both are positive. Both variables hold column-2 IDs, not row
                            ' indexes.
                            For i = 1 To frmMain.flexBuzai.Rows.Count - 1
                                If frmMain.flexBuzai.Item(i, 1) = lngMotherID Then
                                    If frmMain.flexBuzai.Item(i, 4) = "E" Or frmMain.flexBuzai.Item(i, 4) = "F" Then
                                        intFlg = CShort(frmMain.flexBuzai.Item(i, 2))
                                        lngBS_Row = intFlg
                                        intGazouID = 1
                                    End If
                                    If frmMain.flexBuzai.Item(i, 4) = "R" Then
                                        lngShitu_Row = CShort(frmMain.flexBuzai.Item(i, 2))
                                    End If
                                    If lngBS_Row > 0 And lngShitu_Row > 0 Then Exit For
                                End If
                            Next
                            ' The R row and the flexPoint entry are removed only when an E/F row
                            ' was found.
                            If lngBS_Row > 0 Then
                                i = frmMain.flexBuzai.FindRow(CStr(lngBS_Row), 1, 2, False, True, False)
                                If i <> -1 Then
                                    frmMain.flexBuzai.RemoveItem(i)

                                End If
                                If lngShitu_Row > 0 Then
                                    i = frmMain.flexBuzai.FindRow(CStr(lngShitu_Row), 1, 2, False, True, False)
                                    If i <> -1 Then
                                        frmMain.flexBuzai.RemoveItem(i)
                                    End If
                                End If
                                i = frmMain.flexPoint.FindRow(CStr(lngBS_Row), 1, 0, False, True, False)
                                If i <> -1 Then
                                    frmMain.flexPoint.RemoveItem(i)
                                End If
                            End If
                        End If
                    End If

                    '4/18追加分
                    If objZukei.intType = 30 Or objZukei.intType = 29 Or objZukei.intType = 12 Then
                        ' For types 12, 29 and 30, when the split returns at least 10 and field 10
                        ' is 1, deletion is refused. A message is shown and the Sub returns at
                        ' once, skipping the later cleanup, ChangeMode and the repaint; objects
                        ' removed earlier in this call are not restored.
                        i = basCommon.SplitStringByDelimiter(objZukei.strStrings, strValues, ",")
                        If i < 10 Then
                        Else
                            If basCommon.CIntSafty(strValues(10)) = 1 Then
                                Dim msg2 As String
                                Dim intQhi As Short
                                Dim lngQhi_Row As Short
                                Dim lngIDRow As Short
                                Dim lngID As Short
                                Dim lngKitchen_ID As Short
                                Dim lngKitchen_Row As Short
                                lngQhi_Row = 0 : intQhi = 0
                                If objZukei.intType = 12 Then
                                    ' For type 12 the kitchen ID defaults to field 6 minus 1. For
                                    ' example, field 6 = "57" gives 56, unless flexBuzai has a row
                                    ' with column 2 = 57. In that case the row's column-1 parent
                                    ' leads to the parent's first D or V row, and that row's
                                    ' column-2 ID is used instead.
                                    lngKitchen_ID = CShort(strValues(6))
                                    lngKitchen_ID = lngKitchen_ID - 1
                                    lngIDRow = 0 : lngID = 0 : lngKitchen_Row = 0
                                    lngIDRow = frmMain.flexBuzai.FindRow(strValues(6), 1, 2, False, True, False)
                                    If lngIDRow <> -1 Then
                                        lngID = basCommon.CIntSafty(frmMain.flexBuzai.Item(lngIDRow, 1))
                                        For lngKitchen_Row = 1 To frmMain.flexBuzai.Rows.Count - 1
                                            If frmMain.flexBuzai.Item(lngKitchen_Row, 1) = lngID Then
                                                If frmMain.flexBuzai.Item(lngKitchen_Row, 4) = "D" _
                                                    Or frmMain.flexBuzai.Item(lngKitchen_Row, 4) = "V" Then
                                                    lngKitchen_ID = basCommon.CIntSafty(frmMain.flexBuzai.Item(lngKitchen_Row, 2))
                                                    Exit For
                                                End If
                                            End If
                                        Next
                                    End If
                                    ' The kitchen's flexSystem row (matched on column 5) passes
                                    ' column 26 to IsQhi_Ten and then to IsQhi_Duct; a result of 1
                                    ' selects the short message. Types 29 and 30 always get the
                                    ' longer message because intQhi stays 0 for them.
                                    lngQhi_Row = frmMain.flexSystem.FindRow(CStr(lngKitchen_ID), 1, 5, False, True, False)
                                    If lngQhi_Row <> -1 Then
                                        intQhi = basKikiFlg_N.IsQhi_Ten(CInt(frmMain.flexSystem.Item(lngQhi_Row, 26)))
                                        If intQhi = 0 Then intQhi = basKikiFlg_N.IsQhi_Duct(CInt(frmMain.flexSystem.Item(lngQhi_Row, 26)))
                                    End If
                                End If

                                If intQhi = 1 Then
                                    msg2 = "このフードは 削除できません。"
                                Else
                                    msg2 = "このフードは 削除できません。" & vbCrLf & "ファンの情報Windowで「未接続」をチェックして解除して下さい。"
                                End If
                                MsgBox(msg2, MsgBoxStyle.Information, "シンボル削除")
                                Exit Sub
                            End If
                        End If

                    End If
                    '追加終わり
                    If (objZukei.strStrings = "" Or objZukei.strStrings = ",,") And objZukei.lngGroopNo = 8888 Then
                    Else
                        Dim intBuzaiID As Short
                        Dim i1 As Short
                        Dim j1 As Short
                        Dim intFlg2 As Short

                        ' Field 6 is the part ID used as the key by all the removals below.
                        i = basCommon.SplitStringByDelimiter(objZukei.strStrings, strValues, ",")
                        lngBuzaiID = basCommon.CIntSafty(strValues(6))

                        If objZukei.strKigou = "P" Or objZukei.strKigou = "p" Then
                            ' Only the first P/p object sets intJ, because flg is never reset;
                            ' intJ drives the connection walk after the scan.
                            If flg = 0 Then
                                intJ = basCommon.CIntSafty(strValues(6))
                                flg = 1
                            End If
                        End If

                        ' The part grids are walked bottom-up so that RemoveItem never shifts a
                        ' row that has not been visited yet. flexBuzai is keyed by column 2 here,
                        ' and the other part grids by column 1.
                        For i1 = frmMain.flexBuzai.Rows.Count - 1 To 1 Step -1
                            If frmMain.flexBuzai.Item(i1, 2) = lngBuzaiID Then
                                frmMain.flexBuzai.RemoveItem(i1)
                            End If
                        Next

                        For i1 = frmMain.flexBuzaiYuatu.Rows.Count - 1 To 1 Step -1
                            If frmMain.flexBuzaiYuatu.Item(i1, 1) = lngBuzaiID Then
                                frmMain.flexBuzaiYuatu.RemoveItem(i1)
                            End If
                        Next

                        For i1 = frmMain.flexBuzaiQhi24.Rows.Count - 1 To 1 Step -1
                            If frmMain.flexBuzaiQhi24.Item(i1, 1) = lngBuzaiID Then
                                frmMain.flexBuzaiQhi24.RemoveItem(i1)
                            End If
                        Next

                        For i1 = frmMain.flexBuzaiPAC.Rows.Count - 1 To 1 Step -1
                            If frmMain.flexBuzaiPAC.Item(i1, 1) = lngBuzaiID Then
                                frmMain.flexBuzaiPAC.RemoveItem(i1)
                            End If
                        Next

                        For i1 = frmMain.flexBuzaiVHS.Rows.Count - 1 To 1 Step -1
                            If frmMain.flexBuzaiVHS.Item(i1, 1) = lngBuzaiID Then
                                frmMain.flexBuzaiVHS.RemoveItem(i1)
                            End If
                        Next

                        For i1 = frmMain.flexBuzaiKitchen.Rows.Count - 1 To 1 Step -1
                            ' Prints column 1 of each kitchen row to the debug output only; it has
                            ' no effect on the data.
                            Debug.Print(CStr(frmMain.flexBuzaiKitchen.Item(i1, 1)))
                            If frmMain.flexBuzaiKitchen.Item(i1, 1) = lngBuzaiID Then
                                frmMain.flexBuzaiKitchen.RemoveItem(i1)
                            End If
                        Next

                        ' flexPoint rows owned by the part (column 0) are deleted. Rows that only
                        ' refer to the part in column 7 are kept, and columns 7, 8 and 9 are reset
                        ' to 0, 0 and an empty string.
                        For i1 = frmMain.flexPoint.Rows.Count - 1 To 1 Step -1
                            If frmMain.flexPoint.Item(i1, 0) = lngBuzaiID Then
                                frmMain.flexPoint.RemoveItem(i1)
                            End If
                        Next

                        For i1 = 1 To frmMain.flexPoint.Rows.Count - 1
                            If frmMain.flexPoint.Item(i1, 7) = lngBuzaiID Then
                                frmMain.flexPoint.Item(i1, 7) = 0
                                frmMain.flexPoint.Item(i1, 8) = 0
                                frmMain.flexPoint.Item(i1, 9) = ""
                            End If
                        Next

                        If objZukei.strKigou = "D" Or objZukei.strKigou = "V" Or objZukei.strKigou = "v" Then
                            ' For a PAC composition, each member listed in flexKouseiPAC under the
                            ' parent ID is removed: its first Zukei carrying that part ID, its own
                            ' flexPoint rows, and its column-7 references. After that, the
                            ' parent's rows go from flexBuzai (column 1) and from flexKouseiPAC
                            ' and flexBuzaiPAC (column 0).
                            If PAC_Kousei.SW = 1 Then
                                i1 = 0 : intBuzaiID = 0 : intFlg2 = 0
                                ' FindRow gives the first row for the parent. The scan runs from
                                ' that row to the end and checks column 0 on every row, so member
                                ' rows need not be contiguous.
                                intFlg2 = frmMain.flexKouseiPAC.FindRow(CStr(lngMotherID), 1, 0, False, True, False)
                                If intFlg2 <> -1 Then
                                    For i1 = intFlg2 To frmMain.flexKouseiPAC.Rows.Count - 1
                                        If basCommon.CIntSafty(frmMain.flexKouseiPAC.Item(i1, 0)) = lngMotherID Then
                                            intBuzaiID = basCommon.CIntSafty(frmMain.flexKouseiPAC.Item(i1, 1))
                                            For j1 = 1 To mcolZukeis.Count
                                                ' objZukei is reused here, so after this loop it is
                                                ' either Nothing or the member just removed, and
                                                ' that decides the branch taken below.
                                                objZukei = mcolZukeis.Item(j1)
                                                i = basCommon.SplitStringByDelimiter(objZukei.strStrings, strValues, ",")
                                                If i > 6 AndAlso strValues(6) = intBuzaiID Then
                                                    Call mcolZukeis.Remove(j1)
                                                    Exit For
                                                End If
                                                objZukei = Nothing
                                            Next
                                            For j1 = frmMain.flexPoint.Rows.Count - 1 To 1 Step -1
                                                If frmMain.flexPoint.Item(j1, 0) = intBuzaiID Then
                                                    frmMain.flexPoint.RemoveItem(j1)
                                                End If
                                            Next
                                            For j1 = 1 To frmMain.flexPoint.Rows.Count - 1
                                                If frmMain.flexPoint.Item(j1, 7) = intBuzaiID Then
                                                    frmMain.flexPoint.Item(j1, 7) = 0
                                                    frmMain.flexPoint.Item(j1, 8) = 0
                                                    frmMain.flexPoint.Item(j1, 9) = ""
                                                End If
                                            Next
                                        End If
                                    Next
                                End If
                                For j1 = frmMain.flexBuzai.Rows.Count - 1 To 1 Step -1
                                    If frmMain.flexBuzai.Item(j1, 1) = lngMotherID Then
                                        frmMain.flexBuzai.RemoveItem(j1)
                                    End If
                                Next
                                For j1 = frmMain.flexKouseiPAC.Rows.Count - 1 To 1 Step -1
                                    If frmMain.flexKouseiPAC.Item(j1, 0) = lngMotherID Then
                                        frmMain.flexKouseiPAC.RemoveItem(j1)
                                    End If
                                Next
                                For j1 = frmMain.flexBuzaiPAC.Rows.Count - 1 To 1 Step -1
                                    If frmMain.flexBuzaiPAC.Item(j1, 0) = lngMotherID Then
                                        frmMain.flexBuzaiPAC.RemoveItem(j1)
                                    End If
                                Next
                            End If
                        End If

                    End If
                    ' Type 44 objects stay in the collection. A group-1000 object also stays and
                    ' ends the scan. Other objects are removed at index c unless PAC_Kousei.SW is
                    ' 1; in that case the only removal is the one in the PAC block above.
                    If objZukei Is Nothing Then
                    ElseIf objZukei.intType = 44 Then
                    ElseIf objZukei.lngGroopNo = 1000 Then
                        objZukei = Nothing
                        Exit For
                    Else
                        If PAC_Kousei.SW = 1 Then
                        Else
                            Call mcolZukeis.Remove(c)
                        End If
                    End If
                    objZukei = Nothing

                    ' Deleting connector end 1 also deletes its partner: the Zukei whose field 6
                    ' equals the column-1 ID, the flexConn pair, and the partner's flexBuzai row
                    ' (column 2) and flexPoint row (column 0).
                    If lngPoint1 = 1 Then   'コネクタ削除
                        For c2 = 1 To mcolZukeis.Count
                            objZukei = mcolZukeis.Item(c2)
                            i = basCommon.SplitStringByDelimiter(objZukei.strStrings, strValues, ",")
                            ' Under Option Strict Off, the string field is converted to a number
                            ' for this comparison.
                            If i > 6 AndAlso lngPoint2Row = strValues(6) Then
                                Call mcolZukeis.Remove(c2)
                                Exit For
                            End If
                            objZukei = Nothing
                        Next
                        lngPoint1Row = frmMain.flexConn.FindRow(CStr(lngPoint2Row), 1, 1, False, True, False)
                        If lngPoint1Row <> -1 Then
                            Call frmMain.flexConn.Rows.Remove(lngPoint1Row)
                        End If
                        lngPoint1Row = frmMain.flexBuzai.FindRow(CStr(lngPoint2Row), 1, 2, False, True, False)
                        If lngPoint1Row <> -1 Then
                            Call frmMain.flexBuzai.Rows.Remove(lngPoint1Row)
                        End If
                        lngPoint1Row = frmMain.flexPoint.FindRow(CStr(lngPoint2Row), 1, 0, False, True, False)
                        If lngPoint1Row <> -1 Then
                            Call frmMain.flexPoint.Rows.Remove(lngPoint1Row)
                        End If
                    ElseIf lngPoint1 = 2 Then
                        ' For end 2 the partner, which has the column-0 ID, is kept. Its lngValue7
                        ' is cleared so it no longer counts as a connector end, the flexConn pair
                        ' is removed, and the partner's flexBuzai cell in column LR_LOADFROMFILE
                        ' is set to 0.
                        For c2 = 1 To mcolZukeis.Count
                            objZukei = mcolZukeis.Item(c2)
                            i = basCommon.SplitStringByDelimiter(objZukei.strStrings, strValues, ",")
                            If i > 6 Then
                                If lngPoint2 = strValues(6) Then
                                    objZukei.lngValue7 = 0
                                    Exit For
                                End If
                            End If
                            objZukei = Nothing
                        Next
                        lngPoint1Row = frmMain.flexConn.FindRow(CStr(lngPoint2), 1, 0, False, True, False)
                        If lngPoint1Row <> -1 Then
                            Call frmMain.flexConn.Rows.Remove(lngPoint1Row)
                        End If
                        lngPoint1Row = frmMain.flexBuzai.FindRow(CStr(lngPoint2), 1, 2, False, True, False)
                        If lngPoint1Row <> -1 Then
                            frmMain.flexBuzai.Item(lngPoint1Row, LR_LOADFROMFILE) = 0
                        End If
                    End If

                    ' Removes the flexConn row keyed by the fan ID times 1000 that was computed
                    ' for A/a/G/H objects.
                    If lngPoint > 1000 Then     'コネクタ削除
                        lngPoint1Row = frmMain.flexConn.FindRow(CStr(lngPoint), 1, 0, False, True, False)
                        If lngPoint1Row <> -1 Then
                            Call frmMain.flexConn.Rows.Remove(lngPoint1Row)
                        End If
                    End If

                    ' In range modes 1 and 2 with mcintRangeSW 0, c is stepped back so the object
                    ' that moved into the removed slot is examined next. Otherwise the scan ends
                    ' after this object.
                    If mcintRangeMode = 1 And mcintRangeSW = 0 Then
                        c = c - 1
                    ElseIf mcintRangeMode = 2 And mcintRangeSW = 0 Then
                        c = c - 1
                    Else
                        Exit For
                    End If
                End If
                objZukei = Nothing

            Next

            '-------------------------------------------------------------------
            'キッチン付属物様追記 2003.10.20 Start   kitchenQHI24-16.vb kitchen.txt zutext.txt
            strZukeiStrings2 = ""
            ReDim strValues2(-1)
            If strZukeiStrings <> "" Then
                ' Each Exit For leaves c at the removed index and restarts the scan, while a
                ' completed For leaves c at Count + 1, which ends the loop. This pass removes
                ' objects with too few fields and type 43 objects whose field 6 equals lngBuzaiID,
                ' the part ID last read above.
                Do While True
                    For c = 1 To mcolZukeis.Count
                        objZukei = mcolZukeis.Item(c)
                        strZukeiStrings2 = objZukei.strStrings
                        If strZukeiStrings2 <> "" Then
                            strValues2 = strZukeiStrings2.Split(","c)
                            ' An upper bound below 6 means field 6 is absent, so the object has no
                            ' part ID and is removed.
                            If strValues2.GetUpperBound(0) < 6 Then  'キッチンの非表示物
                                Call mcolZukeis.Remove(c)
                                Exit For
                            End If

                            If objZukei.intType = 43 And basCommon.CIntSafty(strValues2(6)) = lngBuzaiID Then
                                Call mcolZukeis.Remove(c)
                                Exit For
                            End If
                        End If
                        objZukei = Nothing
                    Next
                    If c = mcolZukeis.Count + 1 Then Exit Do
                Loop
            End If
            '追記ここまで 2003.10.20 End
            '-------------------------------------------------------------------

            lngK = 0

            ' Without a deleted P/p object there is no connection walk, and the outer loop ends.
            If intJ = 0 Then
                Exit Do
            End If

            ' Takes the first flexConn row that holds intJ in either column, keeps the other
            ' column as lngK and removes the row, so each pass uses up one pair. For example, a
            ' row (12, 30) with intJ 12 gives lngK 30.
            For intI = 1 To frmMain.flexConn.Rows.Count - 1
                If frmMain.flexConn.Item(intI, 0) = intJ Then
                    lngK = frmMain.flexConn.Item(intI, 1)
                    frmMain.flexConn.RemoveItem(intI)
                    Exit For
                ElseIf frmMain.flexConn.Item(intI, 1) = intJ Then
                    lngK = frmMain.flexConn.Item(intI, 0)
                    frmMain.flexConn.RemoveItem(intI)
                    Exit For
                End If
            Next

            ' When no pair containing intJ remains, the walk is finished.
            If lngK = 0 Then
                Exit Do
            End If

            ' Selects the first type 34 or 35 object whose field 6 equals lngK, so the next pass
            ' deletes it together with its grid rows; lngBuzaiID is overwritten here as well.
            For c = 1 To mcolZukeis.Count
                objZukei = mcolZukeis.Item(c)
                If objZukei.intType = 35 Or objZukei.intType = 34 Then  '温調の時線消去
                    i = basCommon.SplitStringByDelimiter(objZukei.strStrings, strValues, ",")
                    lngBuzaiID = basCommon.CIntSafty(strValues(6))
                    If lngBuzaiID = lngK Then
                        objZukei.blnSelect = True
                        Exit For
                    End If
                End If
            Next
        Loop
        '-------------------------------------------------------------------
        '参考にしたソース
        'キッチンのQHI24の高さが下がった場合
        '消去してから再度追加している
        'キッチンQHI24の付属物を消去している
        '棒の削除でチェックする場所見つかります
        If intGazouID = 1 And intFlg > 0 Then
            ' Uses the same restart pattern as the kitchen cleanup to remove type 12, 29 or 30
            ' objects whose field 6 equals the E/F row ID kept in intFlg.
            Do While True
                For c = 1 To mcolZukeis.Count
                    objZukei = mcolZukeis.Item(c)
                    If objZukei.intType = 30 Or objZukei.intType = 29 Or objZukei.intType = 12 Then
                        i = basCommon.SplitStringByDelimiter(objZukei.strStrings, strValues, ",")
                        lngBuzaiID = basCommon.CIntSafty(strValues(6))
                        If lngBuzaiID = intFlg Then
                            Call mcolZukeis.Remove(c)
                            Exit For
                        End If
                    End If
                    objZukei = Nothing
                Next

                If c = mcolZukeis.Count + 1 Then Exit Do

            Loop
        End If

        ' ChangeMode(0) and the repaint run only on normal completion, not after the refusal
        ' message.
        Call ChangeMode(0)

        ' Repaints the control taken from frmMain.leadMain at the start.
        objLead.ForceRepaint()

    End Sub

End Module
