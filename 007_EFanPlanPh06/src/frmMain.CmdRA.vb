' Switches the form to RA mode and rebuilds the flexRA duct sheet for the row selected in
' flexSystem2. It scans the sheet to find the row holding per-column BuzaiIDs, fills the shared
' arrays gintDevBuzaiID and gintDevCnt from it, and enables cmdDevQ only when enough distinct
' outlet columns exist. It then loads device data through ReadDevQData, shows results through
' DisplayPQ and, for sheets whose last column is 本体吸込み, merges cells and relabels headings.
' Finally it saves the sheet to UndoRAT.xls in the work folder.
Imports C1.Win.C1FlexGrid
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    Public Sub cmdRA_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRA.Click
        Dim strKey As String
        Dim lngBuzaiID As Short
        Dim intRet As Short
        Dim rData As CellRange
        Dim intLoops As Short
        Dim intLoops2 As Short
        Dim intGyoumu As Short
        Dim ii As Short
        Dim intDevRow As Short
        Dim intDevCnt As Short
        Dim intEndRow As Short
        Dim intNotiRow As Short
        Dim intLoops3 As Short
        Dim intMax As Short
        Dim intSLevel As Short
        Dim intSNumber As Short
        Dim intChkDev As Short
        Dim strFName As String
        Dim intT1_SA_iBuzaiID As Short

        ' Runs only when the form is not already in RA mode; SelectRASA is set to 0 right away, so
        ' a second click does nothing.
        If SelectRASA <> 0 Then
            SelectRASA = 0
            cmdRA.BackColor = Color.LightSalmon
            cmdSA.BackColor = System.Windows.Forms.Control.DefaultBackColor

            strKey = flexSystem2.Item(flexSystem2.Row, 1)
            ' lngBuzaiID is reused below as the previous column's ID during the column scan.
            lngBuzaiID = basCommon.CIntSafty(flexSystem2.Item(flexSystem2.Row, HontaiIndex.BuzaiID))

            '機器フラグ：１０は、ここで、パラメータ代表ノッチ
            Dim intKikiFlg As Integer = basSetData.GetKikiFlg_N(strKey)
            If basKikiFlg_N.IsGyoumu10(intKikiFlg) = 1 Then
                SelectNoti = basCommon.CIntSafty(flexSystem2.Item(flexSystem2.Row, HontaiIndex.RASelectNotch))
            End If

            ' When column 11 holds 11, flexRA is cut down to a bare header row instead of being
            ' built by SetDuctSheet, so the scan below finds no end row.
            If flexSystem2.Item(flexSystem2.Row, 11) = 11 Then
                flexRA.Rows.Count = 1
                flexRA.Cols.Count = 4
                flexRA.Cols.Fixed = 3
            Else
                SetDuctSheet(lngBuzaiID, strKey)
            End If

            intLoops = 0
            intLoops2 = 0
            intEndRow = 0
            intDevCnt = 0
            intMax = 0
            ii = 0
            intGyoumu = 0
            intRet = 0
            ' Clears both shared arrays for indexes 0 to gintTanmatuMax before the new count is
            ' written into gintDevBuzaiID.
            For ii = 0 To gintTanmatuMax
                gsngDev(ii) = 0#
                gintDevBuzaiID(ii) = 0
            Next ii
            ' Walks column 1 from row 2: a D, V or v marker stops the scan with intEndRow left at
            ' 0, while the first H, A, a, G, h, X, Y or Yt marker sets intEndRow; the row below it
            ' holds BuzaiIDs.
            For intLoops2 = 2 To flexRA.Rows.Count - 1
                If flexRA.Item(intLoops2, 1) = "D" Or flexRA.Item(intLoops2, 1) = "V" Or flexRA.Item(intLoops2, 1) = "v" Then
                    Exit For
                End If
                If flexRA.Item(intLoops2, 1) = "H" Or flexRA.Item(intLoops2, 1) = "A" Or flexRA.Item(intLoops2, 1) = "a" Or flexRA.Item(intLoops2, 1) = "G" Or flexRA.Item(intLoops2, 1) = "h" Or flexRA.Item(intLoops2, 1) = "X" Or flexRA.Item(intLoops2, 1) = "Y" Or flexRA.Item(intLoops2, 1) = "Yt" Then
                    intEndRow = intLoops2
                    Exit For
                End If
            Next intLoops2
            ' No marker row means no outlet columns, so the device flag in column 23 is cleared in
            ' both grids and cmdDevQ is disabled.
            If intEndRow = 0 Then
                flexSystem2.Item(flexSystem2.Row, 23) = 0
                flexSystem.Item(flexSystem2.Row, 23) = 0
                cmdDevQ.Enabled = False
            Else
                lngBuzaiID = 0
                intDevCnt = 0
                intMax = 0
                ' Each column from 3 whose ID differs from the previous column's ID adds an entry,
                ' and it counts toward intMax unless gstrWC_BR marks it WC or BR. A repeated ID
                ' adds an entry only for a T1 column and never raises intMax. Example: IDs 5,5,7
                ' with types T1, T1 and blank give entries 5,5,7 and intMax 2.
                For intLoops = 3 To flexRA.Cols.Count - 1
                    If lngBuzaiID = basCommon.CIntSafty(flexRA.Item(intEndRow + 1, intLoops)) Then
                        If gstrWC_BR(intLoops) = "T1" Then
                            intRet = 1
                            gintDevBuzaiID(intDevCnt) = lngBuzaiID
                            intDevCnt = intDevCnt + 1
                            If intRet = 0 Then
                                intMax = intMax + 1
                            End If
                        End If
                    Else
                        lngBuzaiID = basCommon.CIntSafty(flexRA.Item(intEndRow + 1, intLoops))

                        intRet = 0
                        If gstrWC_BR(intLoops) = "WC" Then
                            intRet = 1

                        End If
                        If gstrWC_BR(intLoops) = "BR" Then
                            intRet = 1

                        End If
                        gintDevBuzaiID(intDevCnt) = lngBuzaiID
                        intDevCnt = intDevCnt + 1
                        If intRet = 0 Then
                            intMax = intMax + 1
                        End If
                    End If
                Next intLoops
                '実吹出し＋引込み１以上用
                If intMax < 2 Then
                    ' Fewer than two counted outlet columns turns device distribution off for this
                    ' row.
                    flexSystem2.Item(flexSystem2.Row, 23) = 0
                    flexSystem.Item(flexSystem2.Row, 23) = 0
                    cmdDevQ.Enabled = False
                    cmdReset.Visible = False
                Else
                    ' A last column headed 本体吸込み in row 2 also turns device distribution off.
                    If flexRA.Item(2, flexRA.Cols.Count - 1) = "本体吸込み" Then
                        flexSystem2.Item(flexSystem2.Row, 23) = 0
                        flexSystem.Item(flexSystem2.Row, 23) = 0
                        cmdDevQ.Enabled = False
                        cmdReset.Visible = False
                    Else
                        cmdDevQ.Enabled = True
                        cmdReset.Visible = False
                        If flexSystem2.Item(flexSystem2.Row, 2) = "*局所" Then
                            cmdDevQ.Enabled = False
                        End If
                    End If
                End If
            End If

            ' Publishes the entry count for use by other code together with gintDevBuzaiID.
            gintDevCnt = intDevCnt

            ' CShort raises an error if column 8 or 9 holds non-numeric text.
            intSLevel = CShort(flexSystem2.Item(flexSystem2.Row, 8))
            intSNumber = CShort(flexSystem2.Item(flexSystem2.Row, 9))

            ' SelectRASA is 0 at this point, so device data is read for RA mode.
            ReadDevQData(intSLevel, intSNumber, SelectRASA)

            'ボタンバックカラー 20090204
            If flexSystem2.Item(flexSystem2.Row, 23) = 1 Or flexSystem2.Item(flexSystem2.Row, 23) = 2 Then
                ' Column 23 values 1 or 2 are shown by a light blue cmdDevQ and a visible
                ' cmdReset, except on *局所 rows.
                cmdDevQ.BackColor = Color.LightBlue
                cmdReset.Visible = True
                If flexSystem2.Item(flexSystem2.Row, 2) = "*局所" Then
                    cmdReset.Visible = False
                End If
            Else
                cmdDevQ.BackColor = System.Windows.Forms.Control.DefaultBackColor
                cmdReset.Visible = False
            End If
            'RAで機器の算定結果を表示
            DisplayPQ(strKey)

            intNotiRow = 0
            intLoops3 = 0
            intChkDev = 0
            intDevRow = 0
            intT1_SA_iBuzaiID = 0
            intLoops = flexRA.Cols.Count - 1
            ' Row 1 is tested here, while the enabling check above tested row 2 of the same last
            ' column.
            If flexRA.Item(1, intLoops) = "本体吸込み" Then
                ' SA制御　本体吸込み共通化
                intNotiRow = intLoops
                intLoops3 = intLoops
                intChkDev = 6
                For intLoops2 = intChkDev To flexRA.Rows.Count - 1
                    If flexRA.Item(intLoops2, 3) = "D" Or flexRA.Item(intLoops2, 3) = "V" Or flexRA.Item(intLoops2, 3) = "v" Then
                        intT1_SA_iBuzaiID = intLoops2
                        Exit For
                    End If
                Next intLoops2
                ' The merge ends three rows above the first D, V or v in column 3. Example: D at
                ' row 12 merges rows 6 to 9; with no such row intDevRow is -3 and nothing is
                ' merged.
                intDevRow = intT1_SA_iBuzaiID - 3
                If intDevRow > intChkDev Then
                    rData = flexRA.GetCellRange(intChkDev, intNotiRow, intDevRow, intNotiRow)
                    flexRA.MergedRanges.Add(rData)
                End If
                ' Always true here, because SelectRASA was set to 0 at the start.
                If SelectRASA = 0 Then

                    intKikiFlg = basSetData.GetKikiFlg_N(strKey)
                    If basKikiFlg_N.IsKityou_51NewT(intKikiFlg) = 1 Then
                        ' Looks up intSNumber in column 2 of flexBuzai starting at row 1; a result
                        ' of 0 or less leaves the heading as it is. intLoops still points at the
                        ' last column.
                        intLoops2 = flexBuzai.FindRow(CInt(intSNumber), 1, 2, False, True, False)
                        If intLoops2 > 0 Then
                            flexRA.Item(1, intLoops) = flexBuzai.Item(intLoops2, 13)
                            flexRA.Item(2, intLoops) = ""
                        End If

                        'フレーム合体、代表を代表Ｚへ
                        For intLoops = 3 To flexRA.Cols.Count - 1
                            ' Renames ▼最大 to ▼代表 in header row 0.
                            If Trim(flexRA.Item(0, intLoops)) = "▼最大" Then
                                flexRA.Item(0, intLoops) = "▼代表"
                            End If
                        Next intLoops
                        For intLoops = 3 To flexRA.Cols.Count - 1
                            ' The matching ▲ label sits five rows above the end of the sheet.
                            If Trim(flexRA.Item(flexRA.Rows.Count - 5, intLoops)) = "▲最大" Then
                                flexRA.Item(flexRA.Rows.Count - 5, intLoops) = "▲代表"
                            End If
                        Next intLoops
                    End If
                End If
            End If

            'RA　振分画面を閉じたときの戻しファイルのため、ここで握る
            strFName = gIni.strWorkFolder & "\" & "UndoRAT.xls"
            ' Any earlier copy is deleted first so that the saved file reflects only the sheet
            ' just built.
            If System.IO.File.Exists(strFName) Then
                System.IO.File.Delete(strFName)
            End If
            ' Errors from the Excel save are ignored, so a failed save leaves the old file deleted
            ' and no new one written, without notice.
            On Error Resume Next
            flexRA.SaveExcel(strFName, "RA", CType(51, FileFlags))
            On Error GoTo 0
        End If
    End Sub

End Class
