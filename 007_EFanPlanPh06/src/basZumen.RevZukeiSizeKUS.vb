' Recalculates the duct sizes of one placed part and writes them back to the point grid, the part
' grid and the drawn shapes. The part code and part number come from the part's row in flexBuzai.
' Its suction rows (column 1 = 1) and discharge rows (column 1 = 2) in flexPoint give the starting
' sizes and the IDs of the parts connected on each side. The final sizes come either from those
' connected parts or from the reducer, joint or damper master tables. A reduction size clamped to
' 200–300 is then scaled by the drawing ratio into the part's shape, and for code K the connected
' points are moved to the shape's H and G positions. The shape selection in mcolZukeis is borrowed
' while this runs and is restored before the final sizes are stored.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Partial Module basZumen

    ''' <summary>
    ''' intTargetBuzaiID is matched as text against flexBuzai column 2 and flexPoint column 0. The
    ''' flexBuzai row found for it is used directly, so callers pass an ID that is listed there.
    ''' </summary>
    Public Sub RevZukeiSize_KUS(ByVal intTargetBuzaiID As Short)

        Dim i As Short
        Dim j_HA As Short
        Dim intTempSuctionX As Short
        Dim intTempDischX As Short
        Dim intTempSuctionY As Short
        Dim intTempDischY As Short
        Dim shtBuzaiRowIndex As Short
        Dim shtSuctionX As Short
        Dim intH_Sucsionx As Short
        Dim shtDischX As Short
        Dim intG_Sucsionx As Short
        Dim shtSuctionY As Short
        Dim intH_Sucsiony As Short
        Dim shtDischY As Short
        Dim intG_Sucsiony As Short

        ' lngDsize1/2 hold the suction size and lngDsize3/4 the discharge size. The odd member of
        ' each pair takes the width when one is set, while the even member keeps the Dsize column
        ' that is written back. 1s/1h and 2s/2h hold width and height and stay 0 for round sizes.
        ' lngDsize5 is the reduction size.
        Dim lngDsize1 As Long
        Dim lngDsize2 As Long
        Dim lngDsize1h As Long
        Dim lngDsize1s As Long
        Dim lngDsize3 As Long
        Dim lngDsize4 As Long
        Dim lngDsize2h As Long
        Dim lngDsize2s As Long
        Dim lngDsize5 As Long

        Dim shtSuctionPosX As Short
        Dim shtDischPosX As Short
        Dim shtSuctionPosY As Short
        Dim shtDischPosY As Short

        Dim intKikiFlg_N As Integer

        Dim intKukeiBuzaiFlg As Short
        Dim intArrayCount As Short
        Dim intArrayCount3 As Short
        Dim shtPointRowIndex As Short
        Dim shtSelectedIndex As Short
        Dim shtX As Short
        Dim shtY As Short
        Dim shtDischDsizeFlg As Short
        Dim shtPDsizeFlg As Short

        Dim lngDsize1_Mod As Long
        Dim dblRatio As Single

        Dim strTempPN As String
        Dim strFCode As String
        Dim strArray() As String
        Dim strArray3() As String

        ' clsT_Zukei is reused as the loop variable of several loops; for code K it must still
        ' refer to the target shape after the search below.
        Dim clsT_Zukei As Zukei = Nothing
        Dim clsT_Zukei_Temp As Zukei = Nothing

        '機器ID
        intKikiFlg_N = 0

        strFCode = ""
        strTempPN = ""

        'サイズＬ１
        lngDsize1 = 0
        lngDsize2 = 0
        lngDsize3 = 0
        lngDsize4 = 0

        '縮小サイズ
        lngDsize5 = 0

        'サイズＷ，サイズＨ
        lngDsize1s = 0
        lngDsize1h = 0
        lngDsize2s = 0
        lngDsize2h = 0

        shtDischDsizeFlg = 0

        intTempSuctionX = 0
        intTempDischX = 0
        intTempSuctionY = 0
        intTempDischY = 0
        shtBuzaiRowIndex = 0
        shtPointRowIndex = 0
        i = 0
        intKukeiBuzaiFlg = 0

        ' Both arrays start empty; SplitStringByDelimiter fills them and returns the field count
        ' that guards every index 6 access.
        ReDim strArray(-1)
        ReDim strArray3(-1)

        shtSuctionX = 0
        shtSuctionY = 0
        shtDischX = 0
        shtDischY = 0

        shtSuctionPosX = 0
        shtSuctionPosY = 0
        shtDischPosX = 0
        shtDischPosY = 0

        '************************************************
        '部材行インデックスから品番，フラグを求める
        shtBuzaiRowIndex = CShort(frmMain.flexBuzai.FindRow(CStr(intTargetBuzaiID), 1, 2, False, True, False))

        'F_Code
        strFCode = Trim(CStr(frmMain.flexBuzai.Item(shtBuzaiRowIndex, 4)))

        'PN
        strTempPN = CStr(frmMain.flexBuzai.Item(shtBuzaiRowIndex, 3))

        ' A positive flag from Is_KukeiBuzai sends the size lookup to the connected parts instead
        ' of the master tables.
        intKikiFlg_N = GetKikiFlg_N(strTempPN)

        intKukeiBuzaiFlg = Is_KukeiBuzai(intKikiFlg_N)

        '--------------------------------------------------------
        '初期化
        intTempSuctionX = 0
        intTempDischX = 0
        intTempSuctionY = 0
        intTempDischY = 0

        'サイズＬ１
        lngDsize1 = 0
        lngDsize2 = 0
        lngDsize3 = 0
        lngDsize4 = 0

        '縮小サイズ
        lngDsize5 = 0

        'サイズＷ，サイズＨ
        lngDsize1s = 0
        lngDsize1h = 0
        lngDsize2s = 0
        lngDsize2h = 0

        shtSuctionX = 0
        shtSuctionY = 0
        shtDischX = 0
        shtDischY = 0

        shtSuctionPosX = 0
        shtSuctionPosY = 0
        shtDischPosX = 0
        shtDischPosY = 0

        '-----------------------------------------------

        shtPointRowIndex = CShort(frmMain.flexPoint.FindRow(CStr(intTargetBuzaiID), 1, 0, False, True, False))

        If shtPointRowIndex <> -1 Then

            For i = shtPointRowIndex To frmMain.flexPoint.Rows.Count - 1

                If frmMain.flexPoint.Item(i, 0) = intTargetBuzaiID Then

                    '吸込側
                    If frmMain.flexPoint.Item(i, 1) = 1 Then

                        ' Column 7 holds the ID of the part connected on this side, later looked
                        ' up in column 0. Column 8 holds the side value of that part's point,
                        ' later matched against column 1 when the point is moved.
                        intTempSuctionX = frmMain.flexPoint.Item(i, 7)
                        intTempSuctionY = frmMain.flexPoint.Item(i, 8)

                        ' Example: Dsize 200, DsizeW 300, DsizeH 150 gives lngDsize1 = 300,
                        ' lngDsize2 = 200, lngDsize1s = 300 and lngDsize1h = 150. With DsizeW 0,
                        ' both take 200 and width/height stay 0.
                        lngDsize1 = CIntSafty(frmMain.flexPoint.Item(i, PointIndex.Dsize))
                        lngDsize2 = CIntSafty(frmMain.flexPoint.Item(i, PointIndex.Dsize))

                        If CIntSafty(frmMain.flexPoint.Item(i, PointIndex.DsizeW)) <> 0 Then
                            lngDsize1 = CIntSafty(frmMain.flexPoint.Item(i, PointIndex.DsizeW))
                            lngDsize1s = CIntSafty(frmMain.flexPoint.Item(i, PointIndex.DsizeW))

                            lngDsize1h = CIntSafty(frmMain.flexPoint.Item(i, PointIndex.DsizeH))
                        End If

                        shtSuctionX = CIntSafty(frmMain.flexPoint.Item(i, PointIndex.X))
                        shtSuctionY = CIntSafty(frmMain.flexPoint.Item(i, PointIndex.Y))
                    End If

                    '吐出側
                    If frmMain.flexPoint.Item(i, 1) = 2 Then

                        intTempDischX = frmMain.flexPoint.Item(i, 7)
                        intTempDischY = frmMain.flexPoint.Item(i, 8)

                        lngDsize3 = CIntSafty(frmMain.flexPoint.Item(i, PointIndex.Dsize))
                        lngDsize4 = CIntSafty(frmMain.flexPoint.Item(i, PointIndex.Dsize))

                        If CIntSafty(frmMain.flexPoint.Item(i, PointIndex.DsizeW)) <> 0 Then
                            lngDsize3 = CIntSafty(frmMain.flexPoint.Item(i, PointIndex.DsizeW))
                            lngDsize2s = CIntSafty(frmMain.flexPoint.Item(i, PointIndex.DsizeW))

                            lngDsize2h = CIntSafty(frmMain.flexPoint.Item(i, PointIndex.DsizeH))
                        End If

                        shtDischX = CIntSafty(frmMain.flexPoint.Item(i, PointIndex.X))
                        shtDischY = CIntSafty(frmMain.flexPoint.Item(i, PointIndex.Y))
                    End If

                    ' The scan stops once both sides have a connected part; if a side is
                    ' unconnected, it runs to the last row.
                    If intTempSuctionX > 0 And intTempDischX > 0 Then

                        Exit For

                    End If

                End If

            Next

        End If

        ' Code L always takes the connected-part branch, whatever Is_KukeiBuzai returned.
        If strFCode = "L" Then
            intKukeiBuzaiFlg = 11
        End If

        If intKukeiBuzaiFlg > 0 Then

            '----------------------------------------------
            'ダクトとの連結サイズを適用する
            If intTempSuctionX > 0 Then

                ' The connected part's first flexPoint row supplies the size, whichever side of
                ' that part it is. If its DsizeW is 0, the width and height read earlier from this
                ' part's own row are kept.
                shtPointRowIndex = CShort(frmMain.flexPoint.FindRow(CStr(intTempSuctionX), 1, 0, False, True, False))

                If shtPointRowIndex <> -1 Then

                    lngDsize1 = CIntSafty(frmMain.flexPoint.Item(shtPointRowIndex, PointIndex.Dsize))
                    lngDsize2 = CIntSafty(frmMain.flexPoint.Item(shtPointRowIndex, PointIndex.Dsize))

                    If CIntSafty(frmMain.flexPoint.Item(shtPointRowIndex, PointIndex.DsizeW)) <> 0 Then
                        lngDsize1 = CIntSafty(frmMain.flexPoint.Item(shtPointRowIndex, PointIndex.DsizeW))
                        lngDsize1s = CIntSafty(frmMain.flexPoint.Item(shtPointRowIndex, PointIndex.DsizeW))

                        lngDsize1h = CIntSafty(frmMain.flexPoint.Item(shtPointRowIndex, PointIndex.DsizeH))
                    End If

                End If
            End If

            If intTempDischX > 0 Then

                shtPointRowIndex = CShort(frmMain.flexPoint.FindRow(CStr(intTempDischX), 1, 0, False, True, False))

                If shtPointRowIndex <> -1 Then

                    lngDsize3 = CIntSafty(frmMain.flexPoint.Item(shtPointRowIndex, PointIndex.Dsize))
                    lngDsize4 = CIntSafty(frmMain.flexPoint.Item(shtPointRowIndex, PointIndex.Dsize))

                    If CIntSafty(frmMain.flexPoint.Item(shtPointRowIndex, PointIndex.DsizeW)) <> 0 Then
                        lngDsize3 = CIntSafty(frmMain.flexPoint.Item(shtPointRowIndex, PointIndex.DsizeW))
                        lngDsize2s = CIntSafty(frmMain.flexPoint.Item(shtPointRowIndex, PointIndex.DsizeW))

                        lngDsize2h = CIntSafty(frmMain.flexPoint.Item(shtPointRowIndex, PointIndex.DsizeH))
                    End If

                End If
            End If

        Else
            ' Otherwise, sizes come from a master table keyed by the part number, with single
            ' quotes doubled so the number fits inside the SQL literal. Only the first row read is
            ' used, and when no row comes back the sizes from the point grid stay.
            Select Case strFCode
                Case "K"
                    gcmdMst.CommandText = "select * from tbl_reducer WHERE PN_reducer='" & Replace(strTempPN, "'", "''") & "' Order by PN_reducer"

                    gdbRDMst = gcmdMst.ExecuteReader

                    Do While gdbRDMst.Read
                        ' Reducer sizes are scaled by 1000, for example 0.25 becomes 250; duct1
                        ' feeds the suction side and duct2 the discharge side.
                        lngDsize1 = CSngSafty(gdbRDMst![duct1].ToString) * 1000
                        lngDsize3 = CSngSafty(gdbRDMst![duct2].ToString) * 1000

                        Exit Do
                    Loop

                    gdbRDMst.Close()

                Case "S"
                    gcmdMst.CommandText = "select * from tbl_Tugite WHERE PN_Tugite='" & Replace(strTempPN, "'", "''") & "' Order by PN_Tugite"

                    gdbRDMst = gcmdMst.ExecuteReader

                    Do While gdbRDMst.Read
                        ' The joint table's single duct value is used for both sides as stored,
                        ' without the factor of 1000 applied to reducers and dampers.
                        lngDsize1 = CSngSafty(gdbRDMst![duct].ToString)
                        lngDsize3 = CSngSafty(gdbRDMst![duct].ToString)

                        Exit Do
                    Loop

                    gdbRDMst.Close()

                Case "U"
                    gcmdMst.CommandText = "select * from tbl_damper WHERE PN_Damper='" & Replace(strTempPN, "'", "''") & "' Order by PN_Damper"

                    gdbRDMst = gcmdMst.ExecuteReader

                    Do While gdbRDMst.Read
                        ' A damper's single duct value serves both sides and is scaled by 1000.
                        lngDsize1 = CSngSafty(gdbRDMst![duct].ToString) * 1000
                        lngDsize3 = CSngSafty(gdbRDMst![duct].ToString) * 1000

                        Exit Do
                    Loop

                    gdbRDMst.Close()

                Case Else

                    ' Any other code falls back to 200 on both sides.
                    lngDsize1 = 200
                    lngDsize3 = 200

            End Select
            ' Master-table sizes are treated as round: each pair takes the looked-up value and the
            ' width/height fields are cleared.
            lngDsize2 = lngDsize1
            lngDsize4 = lngDsize3

            lngDsize1s = 0
            lngDsize1h = 0

            lngDsize2s = 0
            lngDsize2h = 0

        End If

        '------------------------------------------
        '吸込Ｌ１必要寸法決定

        If intTempSuctionX > 0 Then

            ' The first flexPoint row of each connected part supplies its X/Y into the Pos
            ' variables.
            shtPointRowIndex = CShort(frmMain.flexPoint.FindRow(CStr(intTempSuctionX), 1, 0, False, True, False))

            If shtPointRowIndex <> -1 Then
                shtSuctionPosX = CIntSafty(frmMain.flexPoint.Item(shtPointRowIndex, PointIndex.X))
                shtSuctionPosY = CIntSafty(frmMain.flexPoint.Item(shtPointRowIndex, PointIndex.Y))
            End If
        End If

        '吐出Ｌ１必要寸法決定

        If intTempDischX > 0 Then

            shtPointRowIndex = CShort(frmMain.flexPoint.FindRow(CStr(intTempDischX), 1, 0, False, True, False))

            If shtPointRowIndex <> -1 Then
                shtDischPosX = CIntSafty(frmMain.flexPoint.Item(shtPointRowIndex, PointIndex.X))
                shtDischPosY = CIntSafty(frmMain.flexPoint.Item(shtPointRowIndex, PointIndex.Y))
            End If
        End If

        '縮小サイズ決定
        lngDsize5 = 200
        Select Case strFCode
            Case "K"
                ' The discharge size is clamped to 200–300, for example 150 gives 200, 250 gives
                ' 250 and 350 gives 300.
                Select Case lngDsize3
                    Case Is < 200
                        lngDsize5 = 200
                    Case Is > 300
                        lngDsize5 = 300
                    Case 200 To 300
                        lngDsize5 = lngDsize3
                    Case Else
                        lngDsize5 = 200
                End Select

            Case "U", "S", "L"
                Select Case lngDsize3
                    Case Is < 200
                        lngDsize5 = 200
                    Case Is > 300
                        lngDsize5 = 300
                    Case 200 To 300
                        lngDsize5 = lngDsize3
                    Case Else
                        lngDsize5 = 200
                End Select

                ' A discharge size of 0 or 999 hands the choice to the suction size when that is
                ' positive. For example, lngDsize3 = 999 with lngDsize1 = 250 gives 250, and with
                ' lngDsize1 = 400 gives 300.
                If (lngDsize3 = 0 Or lngDsize3 = 999) And lngDsize1 > 0 Then

                    Select Case lngDsize1
                        Case Is < 200
                            lngDsize5 = 200
                        Case Is > 300
                            lngDsize5 = 300
                        Case 200 To 300
                            lngDsize5 = lngDsize1
                        Case Else
                            lngDsize5 = 200
                    End Select

                End If

        End Select

        ' Records the 1-based position of the first selected shape and clears its flag, so the
        ' target shape alone can be marked selected below; 0 means no shape was selected.
        shtSelectedIndex = 0

        For i = 1 To mcolZukeis.Count()
            clsT_Zukei = mcolZukeis.Item(i)
            If clsT_Zukei.blnSelect Then
                clsT_Zukei.blnSelect = False
                shtSelectedIndex = i
                Exit For
            End If
            clsT_Zukei = Nothing
        Next i

        lngDsize1_Mod = 0
        shtPDsizeFlg = 0
        dblRatio = 0

        For Each clsT_Zukei In mcolZukeis

            '部材ＩＤ
            intArrayCount = SplitStringByDelimiter(clsT_Zukei.strStrings, strArray, ",")

            ' Field 6 of the comma-separated strStrings holds the part ID. Only the first shape of
            ' the target part receives the scaled reduction size.
            If intArrayCount > 6 AndAlso strArray(6) = intTargetBuzaiID Then

                shtPDsizeFlg = clsT_Zukei.intZumenID

                ' The ratio is taken from FlexZumen row 2, in the column for this shape's drawing
                ' (intZumenID - 1). The reduction size is divided by it, so 250 with a ratio of
                ' 0.5 gives 500 in lngValue5.
                dblRatio = CSng(frmMain.FlexZumen.Item(2, (shtPDsizeFlg - 1)).Value)
                lngDsize1_Mod = CSngSafty(lngDsize5) / dblRatio

                clsT_Zukei.lngValue5 = CInt(lngDsize1_Mod)
                clsT_Zukei.blnSelect = True

                Exit For
            End If

        Next

        If strFCode = "K" Then

            ' The drawing index comes from the target shape found above, and that drawing is
            ' repainted before its work points are read.
            j_HA = clsT_Zukei.intZumenID - 1

            frmMain.leadMain(j_HA).ForceRepaint()

            intH_Sucsionx = 0
            intH_Sucsiony = 0
            intG_Sucsionx = 0
            intG_Sucsiony = 0

            'G、H寸法位置は図面データ（PARAMETER)から求める
            For i = 0 To 20
                shtPointRowIndex = i + 1
                If clsT_Zukei.RAPointWork(i).X > 0 Then
                    If i = 0 Then
                        intH_Sucsionx = clsT_Zukei.RAPointWork(i).X
                        intH_Sucsiony = clsT_Zukei.RAPointWork(i).Y
                    ElseIf i = 1 Then
                        intG_Sucsionx = clsT_Zukei.RAPointWork(i).X
                        intG_Sucsiony = clsT_Zukei.RAPointWork(i).Y
                    Else
                        '図面データは最大２つまで
                        Exit For
                    End If
                End If
            Next

            shtX = 0
            shtY = 0

            '吸込側の連結点をH寸法位置へ移す
            If intTempSuctionX > 0 Then

                ' Every flexPoint row of the connected part with the matching side value is moved,
                ' and its previous coordinates in columns 3 and 4 are kept so the drawn shape
                ' ending there can be found.
                For i = 1 To frmMain.flexPoint.Rows.Count - 1

                    If frmMain.flexPoint.Item(i, 0) = intTempSuctionX And frmMain.flexPoint.Item(i, 1) = intTempSuctionY Then

                        shtX = frmMain.flexPoint.Item(i, 3)
                        shtY = frmMain.flexPoint.Item(i, 4)

                        frmMain.flexPoint.Item(i, 3) = intH_Sucsionx
                        frmMain.flexPoint.Item(i, 4) = intH_Sucsiony

                        ' Among shapes of the connected part, the first one whose start
                        ' (lngValue1/2) or end (lngValue3/4) equals the old coordinates has that
                        ' end moved to the H position, keeping the drawn line attached to the
                        ' point.
                        For Each clsT_Zukei_Temp In mcolZukeis

                            intArrayCount3 = SplitStringByDelimiter(clsT_Zukei_Temp.strStrings, strArray3, ",")

                            If intArrayCount3 > 6 Then
                                If strArray3(6) = intTempSuctionX Then
                                    If shtX = clsT_Zukei_Temp.lngValue1 And shtY = clsT_Zukei_Temp.lngValue2 Then
                                        clsT_Zukei_Temp.lngValue1 = intH_Sucsionx
                                        clsT_Zukei_Temp.lngValue2 = intH_Sucsiony
                                        Exit For
                                    End If

                                    If shtX = clsT_Zukei_Temp.lngValue3 And shtY = clsT_Zukei_Temp.lngValue4 Then
                                        clsT_Zukei_Temp.lngValue3 = intH_Sucsionx
                                        clsT_Zukei_Temp.lngValue4 = intH_Sucsiony
                                        Exit For
                                    End If
                                End If
                            End If

                        Next

                        clsT_Zukei_Temp = Nothing

                    End If

                Next

            End If

            '吐出側の連結点をG寸法位置へ移す
            If intTempDischX > 0 Then

                ' The discharge connection gets the same treatment, moved to the G position with
                ' its matching shape end.
                For i = 1 To frmMain.flexPoint.Rows.Count - 1

                    If frmMain.flexPoint.Item(i, 0) = intTempDischX And frmMain.flexPoint.Item(i, 1) = intTempDischY Then

                        shtX = frmMain.flexPoint.Item(i, 3)
                        shtY = frmMain.flexPoint.Item(i, 4)

                        frmMain.flexPoint.Item(i, 3) = intG_Sucsionx
                        frmMain.flexPoint.Item(i, 4) = intG_Sucsiony

                        For Each clsT_Zukei_Temp In mcolZukeis

                            intArrayCount3 = SplitStringByDelimiter(clsT_Zukei_Temp.strStrings, strArray3, ",")

                            If intArrayCount3 > 6 Then
                                If strArray3(6) = intTempDischX Then
                                    If shtX = clsT_Zukei_Temp.lngValue1 And shtY = clsT_Zukei_Temp.lngValue2 Then
                                        clsT_Zukei_Temp.lngValue1 = intG_Sucsionx
                                        clsT_Zukei_Temp.lngValue2 = intG_Sucsiony
                                        Exit For
                                    End If

                                    If shtX = clsT_Zukei_Temp.lngValue3 And shtY = clsT_Zukei_Temp.lngValue4 Then
                                        clsT_Zukei_Temp.lngValue3 = intG_Sucsionx
                                        clsT_Zukei_Temp.lngValue4 = intG_Sucsiony
                                        Exit For
                                    End If
                                End If
                            End If

                        Next

                        clsT_Zukei_Temp = Nothing

                    End If

                Next

            End If

        End If

        '選択状態を元に戻す
        For i = 1 To mcolZukeis.Count()
            ' The first selected shape found here is the target shape flagged above, so its flag
            ' is cleared.
            clsT_Zukei = mcolZukeis.Item(i)
            If clsT_Zukei.blnSelect Then
                clsT_Zukei.blnSelect = False
                Exit For
            End If
            clsT_Zukei = Nothing
        Next i

        ' Re-selects the shape at the remembered position; when that position is 0, no shape ends
        ' up selected.
        For i = 1 To mcolZukeis.Count()
            clsT_Zukei = mcolZukeis.Item(i)
            If i = shtSelectedIndex Then
                clsT_Zukei.blnSelect = True
                Exit For
            End If
            clsT_Zukei = Nothing
        Next i

        '部材データ行分にSIZEをセットする
        shtPointRowIndex = CShort(frmMain.flexPoint.FindRow(CStr(intTargetBuzaiID), 1, 0, False, True, False))

        ' Every row of the target part receives the final sizes in columns 6, 11 and 12. Suction
        ' rows get the Dsize value with the suction width/height, and discharge rows the discharge
        ' ones.
        If shtPointRowIndex <> -1 Then
        For i = shtPointRowIndex To frmMain.flexPoint.Rows.Count - 1

            '部材データ行の部材ＩＤが対象部材ＩＤの場合
            If frmMain.flexPoint.Item(i, 0) = intTargetBuzaiID Then

                If frmMain.flexPoint.Item(i, 1) = 1 Then
                    frmMain.flexPoint.Item(i, 6) = lngDsize2
                    frmMain.flexPoint.Item(i, 11) = lngDsize1s
                    frmMain.flexPoint.Item(i, 12) = lngDsize1h
                End If

                If frmMain.flexPoint.Item(i, 1) = 2 Then
                    frmMain.flexPoint.Item(i, 6) = lngDsize4
                    frmMain.flexPoint.Item(i, 11) = lngDsize2s
                    frmMain.flexPoint.Item(i, 12) = lngDsize2h
                End If

            End If

        Next i
        End If

        ' The part grid row receives only the discharge size and its width and height, in columns
        ' 8, 32 and 33.
        shtBuzaiRowIndex = CShort(frmMain.flexBuzai.FindRow(CStr(intTargetBuzaiID), 1, 2, False, True, False))

        frmMain.flexBuzai.Item(shtBuzaiRowIndex, 8) = lngDsize4
        frmMain.flexBuzai.Item(shtBuzaiRowIndex, 32) = lngDsize2s
        frmMain.flexBuzai.Item(shtBuzaiRowIndex, 33) = lngDsize2h

        ' Every shape of the target part gets lngDsize set to the discharge size, not just the
        ' first shape updated above.
        For Each clsT_Zukei_Temp In mcolZukeis

            intArrayCount3 = SplitStringByDelimiter(clsT_Zukei_Temp.strStrings, strArray3, ",")

            If intArrayCount3 > 6 Then
                If strArray3(6) = intTargetBuzaiID Then clsT_Zukei_Temp.lngDsize = lngDsize4
            End If

        Next

        clsT_Zukei_Temp = Nothing

    End Sub

End Module
