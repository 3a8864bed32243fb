' Fills this property dialog from the selected drawing shape the first time the form is activated.
' The Tag value "Initialize" gates the work; it is switched to "InitStart" at once and cleared at
' the end, so later activations do nothing. The selected shape's comma-separated strStrings
' supplies the body and part IDs. Those IDs are looked up in frmMain's grids (flexSystem,
' flexBuzai, flexBuzaiPAC, flexPoint, flexKouseiPAC) to fill the caption, labels, colour options,
' part list and connection grids. When PAC_Kousei.SW is 1, the composition grid flexKousei and up
' to four per-indoor-unit connection grids are built, and the one for this shape is copied into
' flexSetuzoku; otherwise the shape's own fields go straight to labels.
Option Strict Off
Option Explicit On

Imports C1.Win

Partial Public Class frmPropD_PAC
    Inherits System.Windows.Forms.Form

#Region "初期表示処理"
    ''' <summary>
    ''' Most locals are Short, so any grid value or shape field passed through CShort must be
    ''' numeric and within -32768 to 32767, or the conversion throws and the rest of the fill is
    ''' skipped.
    ''' </summary>
    Private Sub frmPropD_PAC_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        Dim objZukei As Zukei = Nothing
        Dim strBuzaiID As String = ""
        Dim strData() As String = {}
        Dim objRow As Short = 0
        Dim strKouseiNo As String = ""
        Dim intRow As Short = 0
        Dim i_cnt As Short = 0
        Dim intRecordCnt As Short = 0
        Dim intImgIndex As Short = 0
        Dim intImgTop As Short = 0
        Dim i As Short = 0
        Dim intImgFlg As Short = 0
        Dim intImgLeft As Short = 0
        Dim intBuzaiNo As Short = 0
        Dim objBuzai As Zukei = Nothing
        Dim intKouseiCnt As Short = 0
        Dim strKousei() As String = {}

        Dim objRow_Top As Short
        Dim intAreaNo As Short
        Dim intDataCnt As Short
        Dim j As Short
        Dim objCol As Short
        Dim strScale_S As String
        Dim intApplyKbn As Short
        Dim intKouseiRow As Short

        ' Tag is changed to "InitStart" before any work, so an Activated event raised while the
        ' fill runs does not start it again; it only becomes "" at the end of the method.
        If Me.Tag = "Initialize" Then

            Me.Tag = "InitStart"

            Call InitiailizeControl()

            ' Stops on the first shape in mcolZukeis whose blnSelect is True. That shape's
            ' strStrings, Scale_S and strColorCodeName drive everything below.
            For Each objZukei In mcolZukeis
                If objZukei.blnSelect = True Then
                    Exit For
                End If
            Next

            ' Room names go into cboRoom and their IDs into lstRoomIDNew in the same order. The
            ' later RoomID search selects cboRoom by the index found in lstRoomIDNew.
            cboRoom.Items.Clear()
            lstRoomIDNew.Items.Clear()
            objCol = 1
            ' The direct-input entry with ID 0 is added only while this form's own lstRoom0 is
            ' still empty; lstRoom0 is not cleared here.
            If lstRoom0.Items.Count = 0 Then
                lstRoom0.Items.Add(" （直接入力）")
                lstRoomIDNew.Items.Add(0)
            End If
            ' objCol is 1-based and indexes the frmMain list arrays at objCol - 1. With
            ' gintMaxAreaNo = 3, lstRoom0(0), (1) and (2) are read, then lstRoom1 is appended
            ' after them.
            For objCol = 1 To gintMaxAreaNo
                For i = 0 To frmMain.lstRoom0(objCol - 1).Items.Count - 1
                    cboRoom.Items.Add(frmMain.lstRoom0(objCol - 1).Items.Item(i).ToString)
                    lstRoomIDNew.Items.Add(frmMain.lstRoomID0(objCol - 1).Items.Item(i).ToString)
                Next
            Next
            For i = 0 To frmMain.lstRoom1.Items.Count - 1
                cboRoom.Items.Add(frmMain.lstRoom1.Items.Item(i).ToString)
                lstRoomIDNew.Items.Add(frmMain.lstRoomID1.Items.Item(i).ToString)
            Next

            '複数データ
            intDataCnt = SplitStringByDelimiter(objZukei.strStrings, strData, ",")

            ' Fields used from strData: 1 goes to MstrKigou, 2 to MintKikiType, 3 into the
            ' caption, 5 to mintHontaiID, 6 to dintBuzaiID and 7 is the item number. A shape
            ' string with a single field skips all of this loading.
            If intDataCnt > 1 Then

                ' intBuzaiNo keeps the part ID exactly as stored in the shape, before the override
                ' below. It is later used to find this shape's row in flexKousei.
                intBuzaiNo = CShort(strData(6))

                'PAC_DATAに必要なデータをセット
                Call Get_KouseiPAC_Data(CShort(strData(6)))
                ' When PAC_Kousei.SW is 1 after Get_KouseiPAC_Data, its HontBuzaiID, SetHinban and
                ' HontID replace fields 6, 7 and 5. Every lookup from here on then uses those
                ' values rather than the shape's own.
                If PAC_Kousei.SW = 1 Then
                    strData(6) = CStr(CInt(PAC_Kousei.HontBuzaiID))
                    strData(7) = PAC_Kousei.SetHinban
                    strData(5) = CStr(CInt(PAC_Kousei.HontID))
                End If

                ' Example: strData(3) = "ABC" and strData(7) = "X-1" give the caption "ABC 品番：X-1
                ' の情報".
                strBuzaiID = strData(3) & " 品番：" & strData(7)

                Me.Text = String.Format("{0} の情報", strBuzaiID)

                strScale_S = ""
                ' A Scale_S of 0 is shown as "1 倍"; any other value is shown as is, for example
                ' 1.5 becomes "1.5 倍".
                If objZukei.Scale_S = 0 Then
                    strScale_S = "1 倍"
                Else
                    strScale_S = objZukei.Scale_S & " 倍"
                End If

                Me.Text = Me.Text & "　　　　（シンボル描画倍率：" & strScale_S & "）"

                mintHontaiID = CShort(strData(5))
                dintBuzaiID = CShort(strData(6))

                lblHinban.Text = strData(7)
                lblHinban.Tag = strData(7)
                mstrHinban = strData(7)

                MintKikiType = CShort(strData(2))
                MstrKigou = strData(1)

                mintKikiFlg_N = GetKikiFlg_N(mstrHinban)

                ' C1 FindRow searches column 9 for an exact match from row 1 without wrapping.
                ' objRow then serves every later flexSystem read: Dsize (col 4), Rotation, kind
                ' (col 2), col 10, area (col 11), col 12 and col 33.
                objRow = frmMain.flexSystem.FindRow(CStr(dintBuzaiID), 1, 9, False, True, False)
                frmMain.flexSystem.Row = objRow
                MintDsize = CShort(frmMain.flexSystem.Item(objRow, 4))

                ' Only model numbers 41 and 51 set mintGaikiFlg; for other models it keeps its
                ' previous value.
                Select Case gintKisyuNo
                    Case 41 'UNIS/PUMY
                        If PAC_Kousei.SW = 1 Then
                            mintGaikiFlg = CIntSafty(frmMain.flexSystem.Item(objRow, HontaiIndex.Rotation))
                        Else
                            mintGaikiFlg = 0
                        End If

                        ' For model 41, values 2 and 3 show lblTokusyu with their text and 0 or 1
                        ' hide it. Any other value leaves the label as it was. The flag is forced
                        ' to 0 unless PAC_Kousei.SW is 1.
                        Select Case mintGaikiFlg
                            Case 0, 1
                                lblTokusyu.Visible = False

                            Case 2
                                lblTokusyu.Text = "耐塩害室外"
                                lblTokusyu.Visible = True

                            Case 3
                                lblTokusyu.Text = "耐重塩害室外"
                                lblTokusyu.Visible = True

                        End Select

                    Case 51 'ECS
                        ' Model 51 reads the flag regardless of PAC_Kousei.SW and does not change
                        ' lblTokusyu.
                        mintGaikiFlg = CIntSafty(frmMain.flexSystem.Item(objRow, HontaiIndex.Rotation))

                End Select

                If PAC_Kousei.SW = 1 Then
                    cboRoom.Enabled = True
                Else
                    cboRoom.Enabled = True
                End If

                '空調機

                objRow_Top = frmMain.flexBuzai.FindRow(CStr(dintBuzaiID), 1, 2, False, True, False)
                ' objRow_Top is the flexBuzai row whose column 2 holds the part ID. Floor text,
                ' room text, ApplyKbn, FloorID and RoomID are all read from it further down.
                frmMain.flexBuzai.Row = objRow_Top

                mstrColorCodeName = objZukei.strColorCodeName

                ' Colour names beginning with "Green" are matched as their "Orange" counterpart,
                ' so "Green2" is looked up as "Orange2" in strColorName.
                If mstrColorCodeName.StartsWith("Green") = True Then
                    mstrColorCodeName = mstrColorCodeName.Replace("Green", "Orange")
                End If

                ' Only the first 15 entries of strColorName and optColorCode are compared; when
                ' none matches, this loop checks no option.
                For i = 0 To 14 Step 1
                    If strColorName(i) = mstrColorCodeName Then
                        optColorCode(i).Checked = True
                        Exit For
                    End If
                Next

                Call Chk_Situgai(mstrHinban)
                Call Chk_Hitu51(mstrHinban)

                ' Resets flexSelectBuzai to its header row, then appends one numbered row per
                ' flexBuzaiPAC entry of this part.
                flexSelectBuzai.Rows.Count = 1
                Dim intRowSAi As Short = 0
                Dim intRowSA As Short = 0
                intRowSAi = frmMain.flexBuzaiPAC.FindRow(CStr(dintBuzaiID), 1, 1, False, True, False)

                ' FindRow returns the first matching row, and the loop scans from there to the
                ' end, so rows for this part need not be contiguous. Mapping: column 4 goes to 1,
                ' 5 to 3 (31 labelled "必須", else "部材"), 2 to 4, the name of BuHinban to 5, and 3
                ' to 6.
                If intRowSAi > 0 Then
                    frmMain.flexBuzaiPAC.Row = intRowSAi

                    For i = intRowSAi To frmMain.flexBuzaiPAC.Rows.Count - 1
                        If frmMain.flexBuzaiPAC.Item(i, 1) = dintBuzaiID Then
                            flexSelectBuzai.Rows.Count = flexSelectBuzai.Rows.Count + 1
                            intRowSA = flexSelectBuzai.Rows.Count - 1
                            flexSelectBuzai.Item(intRowSA, 0) = intRowSA
                            flexSelectBuzai.Item(intRowSA, 1) = frmMain.flexBuzaiPAC.Item(i, 4)
                            If frmMain.flexBuzaiPAC.Item(i, 5) = 31 Then
                                flexSelectBuzai.Item(intRowSA, 2) = "必須"
                            Else
                                flexSelectBuzai.Item(intRowSA, 2) = "部材"
                            End If
                            flexSelectBuzai.Item(intRowSA, 3) = frmMain.flexBuzaiPAC.Item(i, 5)
                            flexSelectBuzai.Item(intRowSA, 4) = frmMain.flexBuzaiPAC.Item(i, 2)
                            flexSelectBuzai.Item(intRowSA, 5) = SetHinmei(frmMain.flexBuzaiPAC.Item(i, BuzaiPACIndex.BuHinban))
                            flexSelectBuzai.Item(intRowSA, 6) = frmMain.flexBuzaiPAC.Item(i, 3)
                        End If
                    Next

                End If

                cmdBuzai.Tag = 1

                'シンボル
                strKouseiNo = frmMain.flexSystem.Item(objRow, 12)
                ' Column 12 of the system row is appended on a second line (CR LF) in lblHinban.
                ' lblHinban.Tag and mstrHinban keep the bare item number.
                lblHinban.Text = lblHinban.Text & Chr(13) & Chr(10) & "  " & strKouseiNo

                '接続の指定を行っている場合、処理スタート

                intAreaNo = CShort(frmMain.flexSystem.Item(objRow, 11))

                ' intRow is the next flexSetuzoku row to write. It assumes the grid holds only its
                ' header row, because each match grows Rows.Count by one and then writes at
                ' intRow.
                intRow = 1

                '接続系統グリッドのスタイルを追加
                Dim columnStyle As C1.Win.C1FlexGrid.CellStyle

                ' Two named cell styles are used per cell: "emp" (String) leaves a cell plain,
                ' while "bool" (Boolean, image centred) renders a check box. Columns 4 and 5
                ' switch between them row by row.
                columnStyle = flexSetuzoku.Styles.Add("emp")
                columnStyle.DataType = Type.GetType("System.String")
                '空欄にする

                '指定欄 有りor無しの選択時に使用（擬似ラジオボタン）
                columnStyle = flexSetuzoku.Styles.Add("bool")
                columnStyle.DataType = System.Type.GetType("System.Boolean")
                columnStyle.ImageAlign = C1.Win.C1FlexGrid.ImageAlignEnum.CenterCenter

                ' One connection row is made per flexPoint row of this part. Column 0 first
                ' receives flexPoint column 5 but is overwritten with "SA" below, and column 1
                ' gets a running number 1, 2, 3 from intRecordCnt.
                For j = 1 To CInt(frmMain.flexPoint.Rows.Count - 1)
                    If frmMain.flexPoint.Item(j, 0) = dintBuzaiID Then
                        flexSetuzoku.Rows.Count = flexSetuzoku.Rows.Count + 1
                        flexSetuzoku.Item(intRow, 0) = frmMain.flexPoint.Item(j, 5)

                        flexSetuzoku.Item(intRow, 2) = frmMain.flexPoint.Item(j, 6)
                        flexSetuzoku.Item(intRow, 6) = frmMain.flexPoint.Item(j, 1)

                        flexSetuzoku.Item(intRow, 7) = frmMain.flexPoint.Item(j, 7)
                        flexSetuzoku.Item(intRow, 8) = frmMain.flexPoint.Item(j, 8)
                        flexSetuzoku.Item(intRow, 9) = frmMain.flexPoint.Item(j, 9)

                        flexSetuzoku.Item(intRow, 0) = "SA"
                        intRecordCnt = intRecordCnt + 1
                        flexSetuzoku.Item(intRow, 1) = intRecordCnt
                        intRow = intRow + 1
                    End If
                Next

                '有無、リモコン〜

                For intRow = 1 To flexSetuzoku.Rows.Count - 1
                    ' Column 5 becomes a check box only when SubNo is 1 or more. A column 7 value
                    ' of 9999, marked 指定無し, ticks it.
                    If CIntSafty(flexSetuzoku.Item(intRow, SetuzokuIndex.SubNo)) >= 1 Then
                        flexSetuzoku.SetCellStyle(intRow, 5, "bool")
                    Else
                        flexSetuzoku.SetCellStyle(intRow, 5, "emp")
                    End If

                    '指定無し
                    If flexSetuzoku.Item(intRow, 7) = 9999 Then
                        flexSetuzoku.Item(intRow, 5) = True
                    End If

                    ' When column 7 holds another point's ID (not 0 or 9999), column 4 becomes a
                    ' check box. The linked flexPoint row is the one whose column 0 equals column
                    ' 7 and whose column 8 equals column 6; its column 6 goes to column 3 (999
                    ' shown as "その他"), and its columns 3 and 4 go to 10 and 11.
                    If flexSetuzoku.Item(intRow, 7) = 0 Or flexSetuzoku.Item(intRow, 7) = 9999 Then
                        flexSetuzoku.SetCellStyle(intRow, 4, "emp")
                    Else
                        flexSetuzoku.SetCellStyle(intRow, 4, "bool")
                        For j = 1 To CInt(frmMain.flexPoint.Rows.Count - 1)
                            If frmMain.flexPoint.Item(j, 0) = flexSetuzoku.Item(intRow, 7) And frmMain.flexPoint.Item(j, 8) = flexSetuzoku.Item(intRow, 6) Then
                                If frmMain.flexPoint.Item(j, 6) = 999 Then
                                    flexSetuzoku.Item(intRow, 3) = "その他"
                                Else
                                    flexSetuzoku.Item(intRow, 3) = frmMain.flexPoint.Item(j, 6)
                                End If
                                flexSetuzoku.Item(intRow, 10) = frmMain.flexPoint.Item(j, 3)
                                flexSetuzoku.Item(intRow, 11) = frmMain.flexPoint.Item(j, 4)
                                Exit For
                            End If
                        Next
                    End If

                Next

                ' flexSetuzokuBak receives a cell-by-cell copy of the connection rows as loaded,
                ' before the SW branch below may replace flexSetuzoku's contents. Header row 0 is
                ' not copied.
                flexSetuzokuBak.Rows.Count = flexSetuzoku.Rows.Count
                flexSetuzokuBak.Cols.Count = flexSetuzoku.Cols.Count

                For intRow = 1 To flexSetuzoku.Rows.Count - 1
                    For i_cnt = 0 To flexSetuzoku.Cols.Count - 1
                        flexSetuzokuBak.Item(intRow, i_cnt) = flexSetuzoku.Item(intRow, i_cnt)
                    Next
                Next

                ' Both values are reset first, so models other than 41 end with "" and 0. Only the
                ' first row in ORDER BY sequence is read (Exit Do), single quotes in the item
                ' number are doubled, and no row leaves the defaults.
                mstrHinban_A9 = ""
                mintDaisu_A9 = 0
                If gintKisyuNo = 41 Then
                    '品番（Ａ９）
                    gcmdMst.CommandText = "select * from tbl_Buzai_20 WHERE Hinban = '" & Replace(mstrHinban, "'", "''") & "' AND SyuCode = 'A9' ORDER BY Hinban,SyuCode,SyuCode2,Bu_Hinban"
                    gdbRDMst = gcmdMst.ExecuteReader
                    If gdbRDMst.HasRows = False Then
                    Else
                        Do While gdbRDMst.Read = True
                            mstrHinban_A9 = Trim(gdbRDMst("Bu_Hinban").ToString)
                            mintDaisu_A9 = CIntSafty(gdbRDMst("Bu_Num").ToString)
                            Exit Do
                        Loop
                    End If
                    ' The shared reader is closed here so gdbRDMst and gcmdMst can be reused for
                    ' the Oa query.
                    gdbRDMst.Close()
                End If

                mstrHinban_Oa = ""
                mintDaisu_Oa = 0
                ' Same lookup as A9 but for SyuCode 'Oa', filling mstrHinban_Oa and mintDaisu_Oa.
                If gintKisyuNo = 41 Then
                    '品番（Oa）
                    gcmdMst.CommandText = "select * from tbl_Buzai_20 WHERE Hinban = '" & Replace(mstrHinban, "'", "''") & "' AND SyuCode = 'Oa' ORDER BY Hinban,SyuCode,SyuCode2,Bu_Hinban"
                    gdbRDMst = gcmdMst.ExecuteReader
                    If gdbRDMst.HasRows = False Then
                    Else
                        Do While gdbRDMst.Read = True
                            mstrHinban_Oa = Trim(gdbRDMst("Bu_Hinban").ToString)
                            mintDaisu_Oa = CIntSafty(gdbRDMst("Bu_Num").ToString)
                            Exit Do
                        Loop
                    End If
                    gdbRDMst.Close()
                End If

                'システム有りの場合
                If PAC_Kousei.SW = 1 Then
                    Dim ipx As Short = 0
                    Dim intFindRow As Short = 0
                    Dim intKouseiSA As Short = 0
                    Dim strBuzaiHinban As String = ""
                    Dim intLOPID As Short = 0
                    Dim intLoopNo As Short = 0

                    ' Scanning starts at the first flexKouseiPAC row for this body. Rows whose
                    ' K_No or Kubun is 0 are skipped.
                    ipx = frmMain.flexKouseiPAC.FindRow(CStr(mintHontaiID), 1, 0, False, True, False)

                    '本体ユニットがここで登録されている場合、接続系統に追加
                    For intRow = ipx To frmMain.flexKouseiPAC.Rows.Count - 1
                        If CIntSafty(frmMain.flexKouseiPAC.Item(intRow, KouseiPACIndex.HontID)) = mintHontaiID Then
                            If CIntSafty(frmMain.flexKouseiPAC.Item(intRow, KouseiPACIndex.K_No)) = 0 Or CIntSafty(frmMain.flexKouseiPAC.Item(intRow, KouseiPACIndex.Kubun)) = 0 Then
                            Else
                                ' Each accepted row adds a flexKousei row. Column 0 is taken from
                                ' column 2, column 1 is the Kubun label (1 室内, 2 室外, 3 部材), column
                                ' 6 the Kubun number, columns 2 and 9 the item number, column 3
                                ' its name and column 5 the unit's ID.
                                flexKousei.Rows.Count = flexKousei.Rows.Count + 1
                                '新規追加行を最終行とする
                                intKouseiSA = flexKousei.Rows.Count - 1
                                'フォーム内の接続決定に反映
                                flexKousei.Item(intKouseiSA, 0) = frmMain.flexKouseiPAC.Item(intRow, 2)
                                Select Case CIntSafty(frmMain.flexKouseiPAC.Item(intRow, KouseiPACIndex.Kubun))
                                    Case 1
                                        flexKousei.Item(intKouseiSA, 1) = "室内"
                                    Case 2
                                        flexKousei.Item(intKouseiSA, 1) = "室外"
                                    Case 3
                                        flexKousei.Item(intKouseiSA, 1) = "部材"
                                End Select
                                '区分を入れる
                                flexKousei.Item(intKouseiSA, 6) = CIntSafty(frmMain.flexKouseiPAC.Item(intRow, KouseiPACIndex.Kubun))
                                flexKousei.Item(intKouseiSA, 2) = frmMain.flexKouseiPAC.Item(intRow, 3)
                                flexKousei.Item(intKouseiSA, 9) = frmMain.flexKouseiPAC.Item(intRow, 3)
                                strBuzaiHinban = frmMain.flexKouseiPAC.Item(intRow, 3)
                                flexKousei.Item(intKouseiSA, 3) = SetHinmei(strBuzaiHinban)
                                intLOPID = CShort(frmMain.flexKouseiPAC.Item(intRow, 1))
                                flexKousei.Item(intKouseiSA, 5) = intLOPID
                                ' The drawing number comes from flexBuzai column 0 of the row
                                ' holding this ID, or 1 when the row is not found. Columns 7 and 8
                                ' keep the raw number, but only 1 to 4 get their own label; for
                                ' example, 6 shows "図面1".
                                intFindRow = frmMain.flexBuzai.FindRow(CStr(intLOPID), 1, 2, False, True, False)
                                If intFindRow <> -1 Then
                                    intLoopNo = CShort(frmMain.flexBuzai.Item(intFindRow, 0))
                                Else
                                    intLoopNo = 1
                                End If

                                flexKousei.Item(intKouseiSA, 7) = intLoopNo

                                flexKousei.Item(intKouseiSA, 8) = intLoopNo
                                Select Case intLoopNo
                                    Case 1
                                        flexKousei.Item(intKouseiSA, 4) = "図面1"
                                    Case 2
                                        flexKousei.Item(intKouseiSA, 4) = "図面2"
                                    Case 3
                                        flexKousei.Item(intKouseiSA, 4) = "図面3"
                                    Case 4
                                        flexKousei.Item(intKouseiSA, 4) = "図面4"
                                    Case Else
                                        flexKousei.Item(intKouseiSA, 4) = "図面1"
                                End Select

                                '図面index
                                flexKousei.Item(intKouseiSA, 10) = 0

                                ' Finds the first shape whose field 6 equals this unit's ID and
                                ' copies field 10 to column 11. Field 13 goes to columns 12 and
                                ' 13, or "0000" to both when the string has fewer than 14 fields,
                                ' so index 13 does not exist.
                                For Each objBuzai In mcolZukeis
                                    intKouseiCnt = SplitStringByDelimiter(objBuzai.strStrings, strKousei, ",")
                                    If intKouseiCnt > 1 Then
                                        If CDbl(strKousei(6)) = intLOPID Then
                                            flexKousei.Item(intKouseiSA, 11) = strKousei(10)
                                            If intKouseiCnt < 14 Then
                                                flexKousei.Item(intKouseiSA, 12) = "0000"
                                                flexKousei.Item(intKouseiSA, 13) = "0000"
                                            Else
                                                flexKousei.Item(intKouseiSA, 12) = strKousei(13)
                                                flexKousei.Item(intKouseiSA, 13) = strKousei(13)
                                            End If
                                            Exit For
                                        End If
                                    End If
                                Next

                                ' Indoor rows (Kubun 1) get their own connection grid,
                                ' flexSetuzoku_K(row - 1). The grid index follows the row's
                                ' position in flexKousei, so if row 1 is outdoor and row 2 is
                                ' indoor, grid 1 is used. Indexes above 3 get no grid.
                                If CIntSafty(flexKousei.Item(intKouseiSA, KouseiIndex.Kubun)) = 1 Then

                                    Dim intFusaSA As Short = 0
                                    Dim intKikiNo As Short = intKouseiSA - 1

                                    ' Numbering restarts at 1 for each indoor grid. intRecordCnt
                                    ' therefore ends holding the count of the last grid filled,
                                    ' and that value is later passed to DispImage.
                                    intRecordCnt = 0

                                    If intKikiNo > 3 Then '最大４ユニットのため。2005/10/26

                                    Else

                                        flexSetuzoku_K(intKikiNo).Rows.Count = 1

                                        For j = 1 To CInt(frmMain.flexPoint.Rows.Count - 1)
                                            If frmMain.flexPoint.Item(j, 0) = intLOPID Then
                                                flexSetuzoku_K(intKikiNo).Rows.Count = flexSetuzoku_K(intKikiNo).Rows.Count + 1
                                                intFusaSA = flexSetuzoku_K(intKikiNo).Rows.Count - 1
                                                flexSetuzoku_K(intKikiNo).Item(intFusaSA, 0) = frmMain.flexPoint.Item(j, 5)
                                                flexSetuzoku_K(intKikiNo).Item(intFusaSA, 2) = frmMain.flexPoint.Item(j, 6)
                                                flexSetuzoku_K(intKikiNo).Item(intFusaSA, 6) = frmMain.flexPoint.Item(j, 1)
                                                flexSetuzoku_K(intKikiNo).Item(intFusaSA, 7) = frmMain.flexPoint.Item(j, 7)
                                                flexSetuzoku_K(intKikiNo).Item(intFusaSA, 8) = frmMain.flexPoint.Item(j, 8)
                                                flexSetuzoku_K(intKikiNo).Item(intFusaSA, 9) = frmMain.flexPoint.Item(j, 9)
                                                flexSetuzoku_K(intKikiNo).Item(intFusaSA, 0) = "SA"
                                                intRecordCnt = intRecordCnt + 1
                                                flexSetuzoku_K(intKikiNo).Item(intFusaSA, 1) = intRecordCnt
                                            End If
                                        Next

                                        ' Applies the same check-box and linked-point rules as the
                                        ' single-unit grid above to this unit's grid.
                                        For intFusaSA = 1 To flexSetuzoku_K(intKikiNo).Rows.Count - 1

                                            If CIntSafty(flexSetuzoku_K(intKikiNo).Item(intFusaSA, SetuzokuIndex.SubNo)) >= 1 Then
                                                flexSetuzoku_K(intKikiNo).SetCellStyle(intFusaSA, 5, "bool")
                                            Else
                                                flexSetuzoku_K(intKikiNo).SetCellStyle(intFusaSA, 5, "emp")
                                            End If

                                            '指定無し
                                            If flexSetuzoku_K(intKikiNo).Item(intFusaSA, 7) = 9999 Then
                                                flexSetuzoku_K(intKikiNo).Item(intFusaSA, 5) = True
                                            End If

                                            If flexSetuzoku_K(intKikiNo).Item(intFusaSA, 7) = 0 Or flexSetuzoku_K(intKikiNo).Item(intFusaSA, 7) = 9999 Then
                                                flexSetuzoku_K(intKikiNo).SetCellStyle(intFusaSA, 4, "emp")
                                            Else
                                                flexSetuzoku_K(intKikiNo).SetCellStyle(intFusaSA, 4, "bool")
                                                For j = 1 To CInt(frmMain.flexPoint.Rows.Count - 1)
                                                    If frmMain.flexPoint.Item(j, 0) = flexSetuzoku_K(intKikiNo).Item(intFusaSA, 7) And frmMain.flexPoint.Item(j, 8) = flexSetuzoku_K(intKikiNo).Item(intFusaSA, 6) Then
                                                        If frmMain.flexPoint.Item(j, 6) = 999 Then
                                                            flexSetuzoku_K(intKikiNo).Item(intFusaSA, 3) = "その他"
                                                        Else
                                                            flexSetuzoku_K(intKikiNo).Item(intFusaSA, 3) = frmMain.flexPoint.Item(j, 6)
                                                        End If
                                                        flexSetuzoku_K(intKikiNo).Item(intFusaSA, 10) = frmMain.flexPoint.Item(j, 3)
                                                        flexSetuzoku_K(intKikiNo).Item(intFusaSA, 11) = frmMain.flexPoint.Item(j, 4)
                                                        Exit For
                                                    End If
                                                Next

                                            End If

                                        Next

                                    End If

                                End If

                            End If

                        End If

                    Next

                    Dim objKouseiRow As Short = 0
                    Dim strKouseiID As String = ""
                    Dim intGaikiFlg As Short = mintGaikiFlg
                    Dim intKouseiKbn As Short = 1

                    ' Passes local copies of the outdoor flag and Kubun 1 together with
                    ' frmMain.flexKousei, which is read right after. Each row there whose column 0
                    ' is "部材" is appended as a part row marked "*", with Kubun 3, an empty drawing
                    ' label and drawing index 0.
                    Call Get_Kousei(frmMain.flexKousei, mstrHinban, intGaikiFlg, intKouseiKbn)

                    For objKouseiRow = 1 To frmMain.flexKousei.Rows.Count - 1
                        strKouseiID = frmMain.flexKousei.Item(objKouseiRow, 0)

                        Select Case strKouseiID
                            Case "部材"
                                flexKousei.Rows.Count = flexKousei.Rows.Count + 1

                                intKouseiSA = flexKousei.Rows.Count - 1
                                flexKousei.Item(intKouseiSA, 0) = "*"
                                flexKousei.Item(intKouseiSA, 1) = "部材"
                                flexKousei.Item(intKouseiSA, 6) = 3
                                strBuzaiHinban = frmMain.flexKousei.Item(objKouseiRow, 1)
                                flexKousei.Item(intKouseiSA, 2) = strBuzaiHinban
                                flexKousei.Item(intKouseiSA, 9) = strBuzaiHinban
                                flexKousei.Item(intKouseiSA, 3) = SetHinmei(strBuzaiHinban)
                                flexKousei.Item(intKouseiSA, 4) = ""
                                flexKousei.Item(intKouseiSA, 10) = 0

                        End Select
                    Next

                    ' Finds the flexKousei row whose unit ID (column 5) equals the shape's
                    ' original part ID and makes it the current cell at column 2. flexSetuzoku is
                    ' emptied to its header and refilled from the matching indoor grid only when
                    ' that row is indoor, its index is 3 or less, and the grid has data rows.
                    For intKouseiSA = 1 To flexKousei.Rows.Count - 1

                        If flexKousei.Item(intKouseiSA, 5) = intBuzaiNo Then
                            flexKousei.Row = intKouseiSA
                            flexKousei.Col = 2
                            intKouseiRow = intKouseiSA - 1

                            flexSetuzoku.Rows.Count = 1

                            Me.lblKouseiNo.Visible = False
                            Me.lblKouseiNo.Text = ""

                            If CIntSafty(flexKousei.Item(intKouseiSA, KouseiIndex.Kubun)) = 1 AndAlso intKouseiRow <= 3 Then

                                If CInt(flexSetuzoku_K(intKouseiRow).Rows.Count) > 1 Then

                                    flexSetuzoku.Rows.Count = flexSetuzoku_K(intKouseiRow).Rows.Count

                                    For intRow = 1 To flexSetuzoku_K(intKouseiRow).Rows.Count - 1
                                        ' Copies as many columns as flexSetuzoku has, so each
                                        ' flexSetuzoku_K grid must have at least that many.
                                        For i_cnt = 0 To flexSetuzoku.Cols.Count - 1
                                            flexSetuzoku.Item(intRow, i_cnt) = flexSetuzoku_K(intKouseiRow).Item(intRow, i_cnt)
                                        Next
                                    Next

                                    Me.lblKouseiNo.Visible = True
                                    ' The label number is the grid index plus 1, so grid 0 shows
                                    ' "室内機 1".
                                    lblKouseiNo.Text = "室内機 " & CStr(intKouseiRow + 1)
                                End If

                            End If

                            ' flexSetuzoku.Tag records the grid index even when nothing was
                            ' copied. When no flexKousei row matches, Tag is left unchanged.
                            flexSetuzoku.Tag = intKouseiRow
                            Exit For
                        End If
                    Next

                    Me.lblComm.Visible = True

                Else

                    ' Without the composition data, the shape whose field 6 equals the part ID
                    ' supplies field 10 to lblShape and field 13 to both line labels. When the
                    ' string has fewer than 14 fields, both labels get "0000".
                    For Each objBuzai In mcolZukeis
                        intKouseiCnt = SplitStringByDelimiter(objBuzai.strStrings, strKousei, ",")
                        If intKouseiCnt > 1 Then
                            If CDbl(strKousei(6)) = dintBuzaiID Then
                                lblShape.Text = strKousei(10)
                                If intKouseiCnt < 14 Then
                                    lblstrLine13.Text = "0000"
                                    lblstrLine13Rev.Text = "0000"
                                Else
                                    lblstrLine13.Text = strKousei(13)
                                    lblstrLine13Rev.Text = strKousei(13)
                                End If

                                Exit For
                            End If
                        End If
                    Next

                End If

                '局所・空調・循環系ユニット
                mintAreaNo = 1
                mintApplyKbn = 51

                If frmMain.flexSystem.Item(objRow, 2) = "局所" Then
                    cboKobetu.Enabled = False
                    cboKobetu.Items.Add("局所")
                    cboKobetu.Text = "局所"

                    cboRoom.Items.Clear()

                    For i = 0 To lstRoom0.Items.Count - 1
                        cboRoom.Items.Add(lstRoom0.Items(i).ToString)
                    Next

                    txtRoom.Enabled = True

                ElseIf frmMain.flexSystem.Item(objRow, 2) = "空調" Then
                    cboKobetu.Enabled = False
                    cboKobetu.Items.Add("空調")
                    cboKobetu.Text = "空調"

                    cboRoom.Items.Clear()
                    For i = 0 To lstRoom0.Items.Count - 1
                        cboRoom.Items.Add(lstRoom0.Items.Item(i).ToString)
                    Next

                    txtRoom.Enabled = True

                ElseIf frmMain.flexSystem.Item(objRow, 2) = "循環" Then
                    cboKobetu.Enabled = False
                    cboKobetu.Items.Add("循環")
                    cboKobetu.Text = "循環"

                    cboRoom.Items.Clear()
                    For i = 0 To lstRoom0.Items.Count - 1
                        cboRoom.Items.Add(lstRoom0.Items.Item(i).ToString)
                    Next

                    txtRoom.Enabled = True
                ElseIf frmMain.flexSystem.Item(objRow, 2) = "PAC" Then
                    cboKobetu.Enabled = False
                    cboKobetu.Items.Add("PAC")
                    cboKobetu.Text = "PAC"
                    cboRoom.Items.Clear()
                    For i = 0 To lstRoom0.Items.Count - 1
                        cboRoom.Items.Add(lstRoom0.Items.Item(i).ToString)
                    Next

                    txtRoom.Enabled = True
                Else
                    ' Column 10 equal to 1 selects index 0 with area 0 and apply kind 2. Otherwise
                    ' ApplyKbn above 50 picks area ApplyKbn - 50 when within gintMaxAreaNo: 53
                    ' with four areas gives index 3 and area 3, while 56 falls back to index 1,
                    ' area 1 and 51.
                    cboKobetu.Enabled = True

                    MintKobetu = CShort(frmMain.flexSystem.Item(objRow, 10))
                    If MintKobetu = 1 Then
                        cboKobetu.SelectedIndex = 0
                        mintAreaNo = 0
                        mintApplyKbn = 2
                    Else

                        intApplyKbn = CIntSafty(frmMain.flexBuzai.Item(objRow_Top, BuzaiIndex.ApplyKbn))

                        If intApplyKbn > 50 Then
                            If intApplyKbn - 50 > gintMaxAreaNo Then
                                cboKobetu.SelectedIndex = 1
                                mintAreaNo = 1
                                intApplyKbn = 51
                            Else
                                cboKobetu.SelectedIndex = intApplyKbn - 50
                                mintAreaNo = intApplyKbn - 50
                            End If

                        Else
                            ' At 50 or below, index 1 and area 1 are used, but mintApplyKbn still
                            ' receives the raw value, for example 0.
                            cboKobetu.SelectedIndex = 1
                            mintAreaNo = 1
                        End If

                        mintApplyKbn = intApplyKbn

                    End If

                End If

                txtKeitou.Text = Trim(frmMain.flexSystem.Item(objRow, 33))

                ' The floor text is set first and then replaced by selecting FloorID - 1. FloorID
                ' 1 selects index 0, and 0 gives -1, which clears the selection. Tag is stored
                ' again afterwards so it holds the final text.
                cboFloor.Text = frmMain.flexBuzai.Item(objRow_Top, 12)
                cboFloor.Tag = cboFloor.Text

                cboFloor.SelectedIndex = CIntSafty(frmMain.flexBuzai.Item(objRow_Top, BuzaiIndex.FloorID)) - 1

                cboFloor.Tag = cboFloor.Text

                txtRoom.Text = frmMain.flexBuzai.Item(objRow_Top, 13)
                txtRoom.Tag = txtRoom.Text

                ' mintFloorChg is 1 only for the duration of Room_Set, so it is back to 0 before
                ' any later handler runs. Both branches make the same calls.
                If cboKobetu.Enabled = True Or cboKobetu.Text = "局所" Or cboKobetu.Text = "循環" Or cboKobetu.Text = "空調" Or cboKobetu.Text = "PAC" Then

                    mintFloorChg = 1
                    Call Room_Set()
                    mintFloorChg = 0
                Else
                    '共通処理
                    mintFloorChg = 1
                    Call Room_Set()
                    mintFloorChg = 0
                End If

                ' lbl6.Tag holds the selected room ID, with 0 meaning none. A non-zero RoomID is
                ' searched for in lstRoomIDNew when MintKobetu is 0 or 1. A match selects that
                ' cboRoom index and disables txtRoom.
                lbl6.Tag = 0
                If CIntSafty(frmMain.flexBuzai.Item(objRow_Top, BuzaiIndex.RoomID)) <> 0 Then
                    If cboKobetu.Enabled = True Or cboKobetu.Text = "局所" Or cboKobetu.Text = "循環" Or cboKobetu.Text = "空調" Or cboKobetu.Text = "PAC" Then

                        If MintKobetu = 0 Then

                            For i = 0 To lstRoomIDNew.Items.Count - 1
                                If lstRoomIDNew.Items.Item(i) = CIntSafty(frmMain.flexBuzai.Item(objRow_Top, BuzaiIndex.RoomID)) Then

                                    cboRoom.SelectedIndex = i
                                    lbl6.Tag = lstRoomIDNew.Items.Item(i)

                                    Exit For

                                End If

                            Next
                            txtRoom.Enabled = False
                        End If

                        If MintKobetu = 1 Then

                            For i = 0 To lstRoomIDNew.Items.Count - 1
                                If lstRoomIDNew.Items.Item(i) = CIntSafty(frmMain.flexBuzai.Item(objRow_Top, BuzaiIndex.RoomID)) Then
                                    cboRoom.SelectedIndex = i
                                    lbl6.Tag = lstRoomIDNew.Items.Item(i)
                                    Exit For

                                End If

                            Next
                            txtRoom.Enabled = False
                        End If

                    End If

                    ' When no list entry matched, lbl6.Tag is still 0 and free text entry is
                    ' re-enabled.
                    If CIntSafty(lbl6.Tag) = 0 Then
                        txtRoom.Enabled = True
                    End If

                Else

                    ' With no room ID, any saved free text replaces cboRoom item 0 and is
                    ' selected, so the combo shows the typed room name.
                    If cboKobetu.Enabled = True Or cboKobetu.Text = "局所" Or cboKobetu.Text = "循環" Or cboKobetu.Text = "空調" Or cboKobetu.Text = "PAC" Then

                        If Trim(txtRoom.Text) <> "" Then

                            cboRoom.Items(0) = txtRoom.Text
                            cboRoom.SelectedIndex = 0
                        End If

                    End If

                End If

            End If

            objZukei = Nothing

            ' Runs even when the shape string had a single field. The image index, flag and
            ' position arguments are still 0, since nothing above assigns them; the connection
            ' count is whatever intRecordCnt last reached.
            Call DispImage(0, intImgIndex, intRecordCnt, intImgFlg, intImgLeft, intImgTop)

            ' Clearing Tag ends the one-time fill, so later activations skip the whole block.
            ' mintInfoWindowSw is set to 1 only after the fill and image call complete.
            Me.Tag = ""

            OK_Button.Focus()

            mintInfoWindowSw = 1

        End If

    End Sub

#End Region

End Class
