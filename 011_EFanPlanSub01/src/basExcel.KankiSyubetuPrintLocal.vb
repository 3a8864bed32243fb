' Builds the texts and page counts for the ventilation equipment printout of the current area
' (mintAreaNo). Room-name summaries come from tblRoom and tblRoomCalc through the shared
' connection gcnDatabase; getOutRoom_RoomAll finds one room and hands its RoomID to
' getOutRoom_Syousai. GetKankiSyubetu scans the equipment grid on frmMain that matches the plan
' number and turns what it finds into a ventilation-system code and label. It also leaves results
' in gintQ9, gintQ90 and mintKankiSyu_No. KankiCalcPrintLocal fills the frmMain grids in a fixed
' order, counts pages at 24 rows each, and then calls the section printers with a running page
' number.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Imports C1.Win.C1FlexGrid


Partial Module basExcel

    ''' <summary>
    ''' Joins the non-null RoomName values of tblRoomCalc rows for the given RoomID with ApplyKbn=1,
    ''' in SeqNumber order, separated by "、". It returns how many names were appended, or 0 with an
    ''' empty string when no rows match.
    ''' </summary>
    Private Function getOutRoom_Syousai(ByVal intRoomID As Short, ByRef strRoomSyousai As String) As Short
        Dim intRecord As Short = 0
        Dim cmd As New OleDb.OleDbCommand
        Dim dbRd As OleDb.OleDbDataReader

        getOutRoom_Syousai = 0
        strRoomSyousai = ""

        cmd.Connection = gcnDatabase
        '必要なレコードを抽出する
        cmd.CommandText = "select * from tblRoomCalc WHERE RoomID=" & CStr(intRoomID) & " AND ApplyKbn=1 ORDER BY SeqNumber"
        dbRd = cmd.ExecuteReader()
        If Not dbRd.HasRows Then
        Else
            Do While dbRd.Read
                'データより計算期間を取りだす
                If Not IsDBNull(dbRd.Item("RoomName")) Then
                    ' The separator is added before the length test, so truncated text always ends
                    ' in "、・・・".
                    If Not strRoomSyousai = "" Then
                        strRoomSyousai = strRoomSyousai & "、"
                    End If
                    ' The length is tested before each name is appended, so one long name can push
                    ' the text well past 27 characters. For example, a 30-character first name
                    ' gives "name、" (31 characters) on the next row, which then gets "・・・" and a
                    ' count of 1.
                    If strRoomSyousai.Length > 27 Then
                        strRoomSyousai = strRoomSyousai & "・・・"
                        Exit Do
                    Else
                        strRoomSyousai = strRoomSyousai & dbRd.Item("RoomName")
                        intRecord = intRecord + 1
                    End If

                End If
            Loop
        End If
        dbRd.Close()
        getOutRoom_Syousai = intRecord
    End Function
    ''' <summary>
    ''' Same joining and truncation as getOutRoom_Syousai, but over tblRoom rows with ApplyKbn=1 on
    ''' one floor of the current area. Because &amp; binds looser than +, the query uses intFloorID
    ''' + 1: passing 0 queries FloorID=1.
    ''' </summary>
    Private Function getOutRoom_Room(ByVal intFloorID As Short, ByRef strRoomSyousai As String) As Short
        Dim intRecord As Short = 0
        Dim cmd As New OleDb.OleDbCommand
        Dim dbRd As OleDb.OleDbDataReader

        getOutRoom_Room = 0
        strRoomSyousai = ""

        cmd.Connection = gcnDatabase
        '必要なレコードを抽出する
        cmd.CommandText = "select * from tblRoom WHERE FloorID=" & intFloorID + 1 & " AND ApplyKbn=1 AND AreaNo=" & CStr(mintAreaNo) & " ORDER BY SeqNumber"
        dbRd = cmd.ExecuteReader()
        If Not dbRd.HasRows Then
        Else
            Do While dbRd.Read
                'データより計算期間を取りだす
                If Not IsDBNull(dbRd.Item("RoomName")) Then
                    If Not strRoomSyousai = "" Then
                        strRoomSyousai = strRoomSyousai & "、"
                    End If
                    If strRoomSyousai.Length > 27 Then
                        strRoomSyousai = strRoomSyousai & "・・・"
                        Exit Do
                    Else
                        strRoomSyousai = strRoomSyousai & dbRd.Item("RoomName")
                        intRecord = intRecord + 1
                    End If
                End If
            Loop
        End If
        dbRd.Close()
        getOutRoom_Room = intRecord
    End Function
    ''' <summary>
    ''' Takes only the first tblRoom row with ApplyKbn=3 on the floor and area, in SeqNumber order,
    ''' and returns that room's tblRoomCalc name summary and count.
    ''' </summary>
    Private Function getOutRoom_RoomAll(ByVal intFloorID As Short, ByRef strRoomSyousai As String) As Short
        Dim intRecord As Short = 0
        Dim cmd As New OleDb.OleDbCommand
        Dim dbRd As OleDb.OleDbDataReader
        Dim intRoomID As Short
        Dim strWork As String

        intRoomID = 0
        getOutRoom_RoomAll = 0
        strRoomSyousai = ""

        cmd.Connection = gcnDatabase
        '必要なレコードを抽出する
        cmd.CommandText = "select * from tblRoom WHERE FloorID=" & intFloorID + 1 & " AND ApplyKbn=3 AND AreaNo=" & CStr(mintAreaNo) & " ORDER BY SeqNumber"
        dbRd = cmd.ExecuteReader()
        If Not dbRd.HasRows Then
        Else
            Do While dbRd.Read
                strWork = dbRd.Item("RoomID").ToString
                intRoomID = CIntSafty(strWork)
                Exit Do
            Loop
        End If
        dbRd.Close()

        ' When no such row exists or its RoomID converts to zero or less, the detail lookup is
        ' skipped and the result stays 0 with an empty string.
        If intRoomID > 0 Then
            intRecord = getOutRoom_Syousai(intRoomID, strRoomSyousai)
        End If

        getOutRoom_RoomAll = intRecord

    End Function
    ''' <summary>
    ''' Derives four flags from the equipment rows of the current area: supply (w_tempg), exhaust
    ''' (w_tempk), Q9 (w_q9) and Q90 (w_q9_1). It maps them to a system code in intKankiHousiki and
    ''' returns the matching label. intMode filters rows: a row is counted only while w_mode stays
    ''' 0. Mode 1 skips rows flagged as 個別, and mode 2 keeps only those rows.
    ''' </summary>
    Private Function GetKankiSyubetu(ByRef intKankiHousiki As Short, ByVal intMode As Short) As String
        'intMode = 0 全てまたは他空調居室
        'intMode = 1 局所空調設備のみ
        'intMode = 2 局所空調設備以外
        Dim w_inc As Short = 0
        Dim w_flex As C1FlexGrid = frmMain.flexSelect
        Dim w_kankisyu As String = ""

        Dim w_q9 As Short = 0
        Dim w_q9_1 As Short = 0
        Dim w_tempg As Short = 0
        Dim w_tempk As Short = 0
        Dim w_idx As Integer = 0
        Dim w_product As String = ""
        Dim w_flag As Short = 0
        Dim w_mode As Short = 0
        Dim w_efq1 As Single = 0
        Dim w_eaq0 As Single = 0
        Dim w_q As Single = 0

        GetKankiSyubetu = ""
        intKankiHousiki = 0
        ' These globals are cleared here and written at the end with the Q9 and Q90 flags, so
        ' callers read them after the call.
        gintQ9 = 0
        gintQ90 = 0

        '換気方式による種別取得
        intKankiHousiki = 0

        ' For plan numbers below 50 the rows come from flexSelect, starting at row 3, with the
        ' area number in column 43. Otherwise they come from flexSystem2, and the area is looked
        ' up in flexBuzai. A row's area must equal mintAreaNo, and area 0 counts as area 1.
        If L_W.PlanNo < 50 Then
            'システム機器リスト
            For w_inc = 3 To w_flex.Rows.Count - 1

                '機器表スプレッドにてすり抜け項目に設定されていないか

                If mintAreaNo = CIntSafty(frmMain.flexSelect(w_inc, 43)) Or _
                    (mintAreaNo = 1 And CIntSafty(frmMain.flexSelect(w_inc, 43)) = 0) Then

                    '個別かのチェック
                    w_flag = 0
                    If w_flex(w_inc, 0) = "個別" Then
                        w_flag = 1
                    End If

                    'チェック方法のチェック
                    w_mode = 0
                    Select Case intMode
                        Case 0      '全てまたは非個別
                            w_mode = 0
                        Case 1      '個別
                            If w_flag = 1 Then
                                w_mode = 1
                            End If
                        Case 2      '非個別
                            If w_flag <> 1 Then
                                w_mode = 1
                            End If
                    End Select

                    If w_mode = 0 Then
                        w_efq1 = CSngSafty(w_flex(w_inc, SelectTextMatrixIndex.gcintSelectIdx_EffectQ1))
                        w_eaq0 = CSngSafty(w_flex(w_inc, SelectTextMatrixIndex.gcintSelectIdx_EffectQ0))
                        w_q = CSngSafty(w_flex(w_inc, SelectTextMatrixIndex.gcintSelectIdx_EffectQ))

                        ''--- ID:KQ135 2015/12/02 名称変更
                        w_idx = GetKikiFlg_N(w_flex.Item(w_inc, SelectTextMatrixIndex.gcintSelectIdx_Hinban))
                        '---ここまで

                        If IsSizen_All(w_idx) = 1 Then
                            If IsSizen_EA(w_idx) = 1 Then
                                w_q9_1 = 1      'EA/SA 全熱Ｑ90
                            Else
                                w_q9 = 1        'EA All Q9
                            End If
                        Else
                            '旧Q1,Q0計算式で計算した場合は、計算コードが１となる
                            If w_efq1 > 0 Then
                                w_tempg = 1
                            End If
                            If w_eaq0 > 0 Then
                                w_tempk = 1
                            End If
                        End If
                    End If
                End If
            Next

        Else

            Dim wintAreaNo As Short = 0
            Dim wintKikiID As Short = 0
            Dim wintBuzaiRow As Short = 0

            For w_inc = 1 To frmMain.flexSystem2.Rows.Count - 1

                wintKikiID = CIntSafty(frmMain.flexSystem2(w_inc, basSetDuctA.HontaiIndex.BuzaiID))
                wintAreaNo = 1
                ' Searches flexBuzai column 2 from row 1 for an exact match of the part ID. When
                ' it is not found (-1), or the stored area is 0, the row is treated as area 1.
                wintBuzaiRow = frmMain.flexBuzai.FindRow(CStr(wintKikiID), 1, 2, False, True, False)
                If wintBuzaiRow <> -1 Then
                    wintAreaNo = CIntSafty(frmMain.flexBuzai(wintBuzaiRow, basSetDuctA.BuzaiIndex.AreaNo))
                    If wintAreaNo = 0 Then
                        wintAreaNo = 1
                    End If
                End If

                '表示プレートNo=エリア番号の場合
                '表示プレートNo=1 の場合
                If mintAreaNo = wintAreaNo Or (mintAreaNo = 1 And wintAreaNo = 0) Then

                    '個別かのチェック
                    w_flag = 0
                    If frmMain.flexSystem2(w_inc, 9) = 1 Then
                        w_flag = 1
                    End If

                    'チェック方法のチェック
                    w_mode = 0
                    Select Case intMode
                        Case 0      '全てまたは非個別
                            w_mode = 0
                        Case 1      '個別
                            If w_flag = 1 Then
                                w_mode = 1
                            End If
                        Case 2      '非個別
                            If w_flag <> 1 Then
                                w_mode = 1
                            End If
                    End Select

                    ' Rows whose column 2 is "局所" or "空調" are always skipped, whatever intMode is.
                    If frmMain.flexSystem2(w_inc, 2) = "局所" Then
                        w_mode = 1
                    End If

                    If frmMain.flexSystem2(w_inc, 2) = "空調" Then
                        w_mode = 1
                    End If

                    If w_mode = 0 Then
                        w_efq1 = CSngSafty(frmMain.flexSystem2(w_inc, basSetDuctA.HontaiIndex.SAQ1))
                        w_eaq0 = CSngSafty(frmMain.flexSystem2(w_inc, basSetDuctA.HontaiIndex.RAQ1))

                        ''--- ID:KQ135 2015/12/02 名称変更
                        w_idx = GetKikiFlg_N(frmMain.flexSystem2(w_inc, basSetDuctA.HontaiIndex.ProductNo))
                        '---ここまで


                        If IsSizen_All(w_idx) = 1 Then          '自動換気設備
                            If IsSizen_EA(w_idx) = 1 Then       '給排気型換気自動施設
                                w_q9_1 = 1                              'EA/SA 全熱Ｑ90
                            Else
                                w_q9 = 1                                'SA Q9
                            End If
                        ElseIf IsRoofUnitSizen(w_idx) = 1 Then
                            If IsSizen_EA(w_idx) = 1 Then       '給排気型換気自動施設
                                w_q9_1 = 1                              'EA/SA 全熱Ｑ90
                            Else
                                w_q9 = 1                                'SA Q9
                            End If
                        Else
                            If w_efq1 > 0 Then
                                w_tempg = 1
                            End If
                            If w_eaq0 > 0 Then
                                w_tempk = 1
                            End If
                        End If

                        '本体
                        gcmdMst.CommandText = "select * from MstHinS17 WHERE KikiFlg_N=" & w_idx & _
                            " ORDER BY KikiFlg_N"
                        gdbRDMst = gcmdMst.ExecuteReader()

                        If Not gdbRDMst.HasRows Then
                            '風量データがない場合
                        Else
                            Do While gdbRDMst.Read
                                If CIntSafty(gdbRDMst.Item("Q9").ToString) = 1 Then
                                    w_q9 = 1
                                End If

                                If CIntSafty(gdbRDMst.Item("Q1").ToString) = 1 Then
                                    w_tempg = 1
                                End If

                                If CIntSafty(gdbRDMst.Item("Q0").ToString) = 1 Then
                                    w_tempk = 1
                                End If

                                If CIntSafty(gdbRDMst.Item("Q90").ToString) = 1 Then
                                    w_q9_1 = 1
                                End If

                                Exit Do
                            Loop
                        End If
                        gdbRDMst.Close()
                    End If
                End If
            Next
        End If


        ' The five tests below need mutually exclusive flag patterns, so at most one of them
        ' matches. For example, supply on, exhaust off and Q9 off gives 2 whatever Q90 is, and all
        ' four flags on matches none and leaves 0.
        If w_q9 = 0 And w_tempg = 1 And w_tempk = 1 And w_q9_1 = 0 Then
            '第1種換気方式
            intKankiHousiki = 1
        End If

        If w_q9 = 0 And w_tempg = 1 And w_tempk = 0 And (w_q9_1 = 0 Or w_q9_1 = 1) Then
            '第2種換気方式
            intKankiHousiki = 2
        End If

        If (w_q9 = 0 Or w_q9 = 1) And w_tempg = 0 And w_tempk = 1 And w_q9_1 = 0 Then
            '第3種換気方式
            intKankiHousiki = 3
        End If

        If w_q9 = 0 And w_tempg = 1 And w_tempk = 1 And w_q9_1 = 1 Then
            '第1種全熱換気方式
            intKankiHousiki = 12
        End If

        If w_q9 = 1 And w_tempg = 1 And w_tempk = 1 And w_q9_1 = 0 Then
            '第1種空気清浄機方式
            intKankiHousiki = 13
        End If

        ' Only the unfiltered call for area 1 records the code, and it does so before the fallback
        ' below, so a 0 can be stored.
        If intMode = 0 Then
            If mintAreaNo = 1 Then
                mintKankiSyu_No = intKankiHousiki
            End If
        End If

        ''2015/08/26 対応
        ''暫定対応 intKankiHousiki が０ の場合は４にする
        If intKankiHousiki = 0 Then
            If L_W.PlanNo < 50 Then
                Select Case L_W.PlanNo
                    Case 11, 12, 13, 14, 15, 16     '第1種換気方式
                        intKankiHousiki = 1
                    Case 21, 22, 23, 24, 25, 26     '第3種換気方式
                        intKankiHousiki = 3
                    Case 31, 32, 33, 34, 35, 36     '第1種全熱換気方式
                        intKankiHousiki = 12
                End Select
            Else
                If intKankiHousiki = 0 Then
                    intKankiHousiki = 4             '必要なし
                End If
            End If
        End If

        ' Code 0, or any unlisted code, matches no case and leaves an empty label.
        Select Case intKankiHousiki
            Case Is = 1     '第１種換気方式
                w_kankisyu = "給気機及び排気機"
            Case Is = 2     '第2種換気方式
                w_kankisyu = "給気機及び排気口"
            Case Is = 3     '第3種換気方式
                w_kankisyu = "給気口及び排気機"
            Case Is = 12    '第1種換気方式(全熱)
                w_kankisyu = "給気機及び排気口(排気機)"
            Case Is = 13    '第1種換気方式(空気清浄機)
                w_kankisyu = "給気口(給気機)及び排気機"
            Case Is = 4     '必要なし
                w_kankisyu = "給気口(給気機)及び排気口(排気機)"
        End Select

        GetKankiSyubetu = w_kankisyu

        gintQ9 = w_q9
        gintQ90 = w_q9_1

    End Function

    '2015/08/26 追加
    Private Sub KankiCalcPrintLocal(ByRef intSw As Short, ByRef intHz As Short)
        Dim intNum As Short
        Dim intCount As Short
        Dim w_flag As Short
        Dim w_temp As String
        Dim i1 As Integer, iNum As Integer
        Dim iRem As Integer


        Dim intPrintRowCount As Integer

        Dim w_inc As Short

        '機器表頭書区分
        If KankiSitei_D.Localkanki = 0 Then
            Exit Sub
        End If

        'Kankiテーブル存在チェック
        w_flag = 0
        ' Only the presence of rows matters here; the reader is closed right away, so the later
        ' loaders can run their own queries.
        gcmd.CommandText = "select * from tblKanki ORDER BY RecNo,ID,IDSub"
        gdbRD = gcmd.ExecuteReader()
        If Not gdbRD.HasRows Then
            w_flag = 0
        Else
            w_flag = 1
        End If

        gdbRD.Close()

        '存在しない場合
        If w_flag = 0 Then
            Exit Sub
        End If

        'Grid設定
        With frmMain.flexRoomK
            ' Starts with 50 + 2 + 6 = 58 columns. If flexRoomKIndex has more names, for example
            ' 60, the grid widens to 60 columns.
            .Rows.Count = 10
            .Cols.Count = 50
            .Cols.Count = .Cols.Count + 2

            '数量、計
            .Cols.Count = .Cols.Count + 6
            ' flexRoomKIndex の列 (追加分を含む) が入る幅にする
            If .Cols.Count < [Enum].GetNames(GetType(flexRoomKIndex)).Length Then .Cols.Count = [Enum].GetNames(GetType(flexRoomKIndex)).Length
        End With

        '機器表 局所リスト
        With frmMain.flexLocal
            '行数設定
            .Rows.Count = 1
            '列数設定
            .Cols.Count = 21
        End With

        '機器表 局所機器
        With frmMain.flexLocalKiki
            '行数設定
            .Rows.Count = 1
            '列数設定
            .Cols.Count = 35
            '列数 小計追加
            .Cols.Count = .Cols.Count + 1
        End With

        ' Order matters: the room and local equipment grids are each loaded and then split before
        ' CalcLocalHantei reads both.
        Call ReadKankiData(frmMain.flexRoomK)

        '他機種は平面図の台数設定でまとめてある場合に分解する
        '20140924 追加
        Call SetDataSheetMergeRoomK(frmMain.flexRoomK)

        Call ReadLocalData(frmMain.flexLocal)
        Call Local_LocalLkiki(frmMain.flexLocalKiki)

        '他機種は平面図の台数設定でまとめてある場合に分解する
        '20140924 追加
        Call SetDataSheetMergeLocalKiki(frmMain.flexLocalKiki)

        Call CalcLocalHantei(frmMain.flexLocalKiki, frmMain.flexRoomK)

        w_inc = 0
        intNum = 0
        w_temp = ""
        '2015/10/06 追加
        For w_inc = 1 To CShort(frmMain.flexRoomK.Rows.Count - 1)
            intNum = CIntSafty(frmMain.flexRoomK.Item(w_inc, flexRoomKIndex.Daisu))           '機器では台数に設定している

            If intNum > 1 Then
                '機器表 他品番、	項目を設定
                w_temp = Trim(CStr(frmMain.flexRoomK(w_inc, 56)))
                If w_temp <> "" Then
                    w_temp = "他品番、" & w_temp
                Else
                    w_temp = "他品番"
                End If
                frmMain.flexRoomK(w_inc, 56) = w_temp
            End If
        Next

        ' S1 pages count the flexRoomK rows whose HoodIDSub is not above 0, rounded up at 24 rows
        ' per page. For example, 50 rows give 2 full pages with 2 rows left over, so 3 pages, and
        ' 0 rows give 0 pages.
        intCount = 0
        If KankiSitei_D.LocalOut_S1 = 0 Then
            intCount = 1
            intPrintRowCount = 0
            '廊下以外の局所換気がある居室
            For w_inc = 1 To CShort(frmMain.flexRoomK.Rows.Count - 1)
                If CIntSafty(frmMain.flexRoomK.Item(w_inc, flexRoomKIndex.HoodIDSub)) > 0 Then
                    '計算しない行
                Else
                    intPrintRowCount = intPrintRowCount + 1
                End If
            Next

            iNum = 24
            i1 = 0
            iRem = 0
            i1 = intPrintRowCount \ iNum
            iRem = intPrintRowCount Mod iNum
            If iRem = 0 Then
                intCount = i1
            Else
                intCount = i1 + 1
            End If

        End If

        ' S2 adds its own rounded-up page count to the total. For example, 24 rows add exactly 1
        ' page, and 25 rows add 2.
        If KankiSitei_D.LocalOut_S2 = 0 Then
            '廊下の局所換気がある居室
            Dim iRoomK As Integer = 0
            iRoomK = GetG_NoLocalPrint_S2()

            iNum = 24
            i1 = 0
            iRem = 0
            i1 = iRoomK \ iNum
            iRem = iRoomK Mod iNum
            If iRem = 0 Then
                intCount = intCount + i1
            Else
                intCount = intCount + i1 + 1
            End If

        End If

        ' S3, S4 and S5 receive the running count. S4 prints when its flag is 1, while the other
        ' sections print when their flag is 0.
        If KankiSitei_D.LocalOut_S3 = 0 Then
            Call KankiLocalPrint_S3(intCount)
        End If

        If KankiSitei_D.LocalOut_S4 = 1 Then
            Call KankiLocalPrint_S4(intCount)
        End If

        If KankiSitei_D.LocalOut_S5 = 0 Then
            Call KankiLocalPrint_S5(intCount)

        End If


        ' Stores the count as it stands after the S3 to S5 calls.
        mintLocalPQPageNo = intCount

        ' S1 printing restarts its page numbering at 1.
        If KankiSitei_D.LocalOut_S1 = 0 Then
            '廊下以外の局所換気がある居室
            intCount = 1
            KankiLocalPrint_S1(intCount)
        End If

        ' When S1 output is off (flag 1), S2 starts at page 1. Otherwise it uses the count left
        ' after the S1 call plus one.
        If KankiSitei_D.LocalOut_S2 = 0 Then
            '廊下の局所換気がある居室
            If KankiSitei_D.LocalOut_S1 = 1 Then
                intCount = 0
            End If

            intCount = intCount + 1
            KankiLocalPrint_S2(intCount)
        End If

    End Sub


End Module
