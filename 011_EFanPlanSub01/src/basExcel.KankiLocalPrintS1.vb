Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.Math
Imports EFanPlanSub01.basFanPlanning
Imports EFanPlanSub01.basCommon
Imports EFanPlanSub01.basShisan
Imports EFanPlanSub01.basProcess
Imports EFanPlanSub01.basFileIO
Imports EFanPlanSub01.basSetData
Imports EFanPlanSub01.basSetDuctA
Imports EFanPlanSub01.basSetTranA
Imports EFanPlanSub01.basSetDuctS
Imports EFanPlanSub01.basMath
Imports EFanPlanSub01.basSub01
Imports EFanPlanSub01.basSub02
Imports EFanPlanSub01.basSub04
Imports EFanPlanSub01.basSub05
Imports EFanPlanSub01.basTekiyou

Partial Module basExcel
    ''' <summary>
    ''' intPageNo is used unchanged for the first sheet and incremented once for each further sheet,
    ''' so on return it holds the number of the last sheet written. If ExSheetOpen2 reports failure,
    ''' the routine leaves at once and skips the closing GetKankiSyubetu_S1 call.
    ''' </summary>
    Private Sub KankiLocalPrint_S1(ByRef intPageNo As Short)
        Dim intColNo As Short
        ' Worksheet row currently being written. The value 0 means no sheet has been opened yet,
        ' and the value 31 means the current sheet is full.
        Dim LoopCount As Short
        ' Counts the grid rows that are printed. Rows that are skipped are not counted.
        Dim KankiRowcnt As Short
        ' Index into flexRoomK. The loop starts at 1, so grid row 0 is never read.
        Dim intRowNo As Short
        ' First data row on every sheet. Rows 1 to 3 receive the stamped header values in column
        ' P, and data never goes above row 8.
        Dim KankiRowBegin As Short

        Dim strRange As String

        Dim strSheetName As String, strSheetNameBk As String, strSheetNameMoto As String
        Dim Kiki As String
        Dim Shisetu As String
        ' Sign is the supply/return code of a single match: 0 for none, 1 for supply only, 2 for
        ' return only, 3 for both. Sign5 merges the codes of every match for the current room row.
        ' HitNo records which ID set, from 1 to 5, produced the last match.
        Dim HoodID As Short, ID As Short, HitNo As Short, IDSub As Short, Sign As Short, Sign5 As Short
        Dim KikiFlg As Integer
        Dim i As Short
        ' Each HontID/HontRow pair holds the body ID read from a matched flexLocalKiki row and the
        ' grid row that FindRow locates for that ID, one pair per ID set.
        Dim HontID As Short, HontRow As Short
        Dim HontID2 As Short, HontRow2 As Short
        Dim HontID3 As Short, HontRow3 As Short
        Dim HontID4 As Short, HontRow4 As Short
        Dim HontID5 As Short, HontRow5 As Short
        Dim ID2 As Short, IDSub2 As Short, HoodID2 As Short, Sign2 As Short
        Dim ID3 As Short, IDSub3 As Short, HoodID3 As Short, Sign3 As Short
        Dim ID4 As Short, IDSub4 As Short, HoodID4 As Short, Sign4 As Short
        Dim ID5 As Short, IDSub5 As Short, HoodID5 As Short, OutPage As Short

        ' Starting LoopCount at 0 makes the first printed row open a sheet before anything is
        ' written.
        intRowNo = 0
        KankiRowBegin = 8
        LoopCount = 0
        intColNo = 0
        KankiRowcnt = 0
        strRange = ""
        '１行づつ調べる
        For intRowNo = 1 To frmMain.flexRoomK.Rows.Count - 1
            'コメントアウトのみ行のスキップ
            If CIntSafty(frmMain.flexRoomK.Item(intRowNo, flexRoomKIndex.HoodIDSub)) > 0 Then
            Else
                ' Execution reaches this point only when HoodIDSub does not convert to a positive
                ' value. Rows with a positive HoodIDSub fall into the empty branch above and are
                ' neither printed nor counted.
                KankiRowcnt = KankiRowcnt + 1
                ' Data occupies rows 8 through 31, which is 24 rows per sheet. Example: the 25th
                ' printed row finds LoopCount at 31, so the page number advances, LoopCount drops
                ' to 0, and that row lands on row 8 of the next sheet.
                If LoopCount = 31 Then
                    ' The page number is raised before the new sheet is opened, so the new sheet's
                    ' name and its row-3 stamp both carry the new number.
                    intPageNo = intPageNo + 1
                    LoopCount = 0
                End If
                ' Opens and prepares a sheet. This runs for the first printed row and again after
                ' every page break.
                If LoopCount = 0 Then

                    strSheetName = "B（局所）計算判定一覧"
                    ' The copy's name carries the page number. Example: page 2 produces
                    ' "（局所）計算判定一覧(p_2)". The template name is passed as both the first and the
                    ' third argument.
                    strSheetNameBk = "（局所）計算判定一覧(p_" & intPageNo & ")"
                    strSheetNameMoto = "B（局所）計算判定一覧"
                    ' A failure here ends the whole print. Sheets already filled are left as they
                    ' are.
                    If ExSheetOpen2(strSheetName, strSheetNameBk, strSheetNameMoto) = False Then Exit Sub
                    'プログレスバー表示
                    frmMain.lblProcess.Text = "局所判定書 計算判定一覧 出力中 "
                    ' Brings the progress panel forward and pumps pending messages so the label
                    ' repaints before the Excel writes. This happens once per sheet, not once per
                    ' row.
                    frmMain.fraMess.BringToFront()
                    Application.DoEvents()
                    frmMain.Cursor = Cursors.WaitCursor
                    ' LoopCount is borrowed here as the row index for the three header stamps in
                    ' column 16 (P). After the stamps it is set to the first data row.
                    LoopCount = 1
                    intColNo = 16
                    xlsSheet.cells(LoopCount, intColNo) = L_W.VerNo
                    LoopCount = 2
                    intColNo = 16
                    xlsSheet.cells(LoopCount, intColNo) = "管理No." + Trim(L_W.KanriNo)
                    LoopCount = 3
                    intColNo = 16
                    xlsSheet.cells(LoopCount, intColNo) = intPageNo
                    ' The grid row being processed is written to row 8 of the new sheet.
                    LoopCount = KankiRowBegin

                Else
                    ' On a sheet already in use, each printed row goes one row below the previous
                    ' one.
                    LoopCount = LoopCount + 1
                End If
                ' When gintRoomIDMultiSW is 1, the title in B4 gets a suffix. This code runs for
                ' every printed row, but comparing the trimmed title with the plain text means the
                ' suffix is added only while B4 still holds the unsuffixed title.
                If gintRoomIDMultiSW = 1 Then
                    Shisetu = xlsSheet.Cells(4, 2).value
                    If Trim(Shisetu) = "換気量の計算判定一覧表" Then
                        xlsSheet.Cells(4, 2) = Shisetu & "（重複機種あり）"
                    End If
                End If
                'Excel用行番号の設定
                intColNo = 2
                ' Columns B and C copy grid columns 0 and 3 unchanged.
                xlsSheet.cells(LoopCount, intColNo) = frmMain.flexRoomK.Item(intRowNo, 0)
                intColNo = 3
                xlsSheet.cells(LoopCount, intColNo) = frmMain.flexRoomK.Item(intRowNo, 3)
                intColNo = 4


                'フード台数

                If CIntSafty(frmMain.flexRoomK.Item(intRowNo, flexRoomKIndex.HoodID)) > 0 Then
                    ' With a positive HoodID, column D takes grid column 6. That cell alone is
                    ' then given text format "@" and HorizontalAlignment -4152, Excel's
                    ' right-alignment constant. Otherwise column D takes grid column 4 and keeps
                    ' the sheet's own formatting.
                    xlsSheet.cells(LoopCount, intColNo) = frmMain.flexRoomK.Item(intRowNo, 6)
                    ' The range covers one cell, for example "D8:D8" when writing row 8.
                    strRange = "D" & CStr(LoopCount) & ":D" & CStr(LoopCount)
                    xlsSheet.Range(strRange).NumberFormatLocal = "@"
                    xlsSheet.Range(strRange).HorizontalAlignment = -4152
                Else
                    xlsSheet.cells(LoopCount, intColNo) = frmMain.flexRoomK.Item(intRowNo, 4)
                End If

                ' Column E copies grid column 9 with no condition.
                intColNo = 5
                'P.P
                xlsSheet.cells(LoopCount, intColNo) = frmMain.flexRoomK.Item(intRowNo, 9)

                'P.NO
                If CIntSafty(frmMain.flexRoomK.Item(intRowNo, flexRoomKIndex.OutPage)) > 0 Then
                    ' Column F is written only when OutPage is positive. A zero or blank OutPage
                    ' leaves the cell as the template has it.
                    intColNo = 6
                    xlsSheet.cells(LoopCount, intColNo) = CIntSafty(frmMain.flexRoomK.Item(intRowNo, flexRoomKIndex.OutPage))

                End If

                'KikiFlg判定
                Kiki = Trim(frmMain.flexRoomK.Item(intRowNo, 53))
                ' Column G is computed only when grid column 53 holds non-blank text. For a blank
                ' value, column G is never written for this row.
                If Kiki <> "" Then

                    ' Sign5 starts at 0 for each room row, so codes never carry over from one
                    ' printed row to the next.
                    KikiFlg = 0
                    Sign = 0
                    Sign5 = 0
                    ID = CIntSafty(frmMain.flexRoomK.Item(intRowNo, flexRoomKIndex.ID))
                    IDSub = CIntSafty(frmMain.flexRoomK.Item(intRowNo, flexRoomKIndex.IDSub))
                    HoodID = CIntSafty(frmMain.flexRoomK.Item(intRowNo, flexRoomKIndex.HoodID))
                    i = 0
                    ' HitNo is cleared only here, once per room row, and not for each
                    ' flexLocalKiki row. After any match, ID sets 2 to 5 are no longer tested on
                    ' later flexLocalKiki rows, while the primary set is still tested on every
                    ' row.
                    HitNo = 0

                    ' Scans every flexLocalKiki row. A room row can match several of them, and
                    ' each match folds its Sign into Sign5.
                    For i = 1 To frmMain.flexLocalKiki.Rows.Count - 1

                        ' A primary match needs ID, IDSub and HoodID all equal to the
                        ' flexLocalKiki row's primary columns.
                        If ID = CIntSafty(frmMain.flexLocalKiki.Item(i, LocalKikiIndex.ID)) Then
                            If IDSub = CIntSafty(frmMain.flexLocalKiki.Item(i, LocalKikiIndex.IDSub)) Then
                                If HoodID = CIntSafty(frmMain.flexLocalKiki.Item(i, LocalKikiIndex.HoodID)) Then
                                    ' Kiki is overwritten with the matched row's column 3 and
                                    ' passed to GetKikiFlg_N.
                                    Kiki = frmMain.flexLocalKiki.Item(i, 3)
                                    KikiFlg = GetKikiFlg_N(Kiki) 'フラグの判別
                                    ' Sign is cleared just before it is tested, so the body lookup
                                    ' below runs on every match.
                                    Sign = 0
                                    HitNo = 1
                                    If Sign = 0 Then
                                        ' The body ID comes from the matched row. FindRow searches
                                        ' column 14 from row 1 for a full match and returns -1
                                        ' when nothing is found, in which case Sign stays 0.
                                        HontID = CIntSafty(frmMain.flexLocalKiki.Item(i, LocalKikiIndex.HontID))
                                        HontRow = 0
                                        HontRow = frmMain.flexLocalKiki.FindRow(HontID, 1, 14, False, True, False)
                                        If HontRow <> -1 Then
                                            ' Classifies the body row's air volumes. Examples:
                                            ' supply 500 with return 300 gives 3; supply 500 with
                                            ' return 0 gives 1; supply 0 with return 300 gives 2;
                                            ' both 0 or blank gives 0.
                                            If CDecSafty(frmMain.flexLocalKiki.Item(HontRow, LocalKikiIndex.CalcQ_SA)) > 0 And CDecSafty(frmMain.flexLocalKiki.Item(HontRow, LocalKikiIndex.CalcQ_RA)) > 0 Then
                                                'Sign = 3（VAV対応）
                                                Sign = 3
                                            Else
                                                If CDecSafty(frmMain.flexLocalKiki.Item(HontRow, LocalKikiIndex.CalcQ_SA)) > 0 Then
                                                    Sign = 1
                                                ElseIf CDecSafty(frmMain.flexLocalKiki.Item(HontRow, LocalKikiIndex.CalcQ_RA)) > 0 Then
                                                    Sign = 2
                                                Else
                                                    Sign = 0
                                                End If
                                            End If
                                        End If
                                    End If
                                    '初回のみ
                                    Select Case Sign5
                                        ' Merges Sign into Sign5 like a bitwise OR of 1 (supply)
                                        ' and 2 (return). A Sign of 0 has no case here and leaves
                                        ' Sign5 unchanged. Example: matches with Signs 1, 0 and 2
                                        ' take Sign5 through 1, then 1, then 3.
                                        Case 0
                                            Sign5 = Sign
                                        Case 1
                                            Select Case Sign
                                                Case 1
                                                    Sign5 = 1
                                                Case 2
                                                    Sign5 = 3
                                                Case 3
                                                    Sign5 = 3
                                            End Select
                                        Case 2
                                            Select Case Sign
                                                Case 1
                                                    Sign5 = 3
                                                Case 2
                                                    Sign5 = 2
                                                Case 3
                                                    Sign5 = 3
                                            End Select
                                        Case 3
                                            'VAV
                                            Sign5 = 3
                                    End Select
                                End If
                            End If
                        End If

                        '重複機種2
                        If HitNo = 0 Then
                            ' Second ID set, tried only while nothing has matched yet. It follows
                            ' the same steps as the primary set, but compares the row's ID2,
                            ' IDSub2 and HoodID2 columns.
                            If ID = CIntSafty(frmMain.flexLocalKiki.Item(i, LocalKikiIndex.ID2)) Then
                                If IDSub = CIntSafty(frmMain.flexLocalKiki.Item(i, LocalKikiIndex.IDSub2)) Then
                                    If HoodID = CIntSafty(frmMain.flexLocalKiki.Item(i, LocalKikiIndex.HoodID2)) Then
                                        Kiki = frmMain.flexLocalKiki.Item(i, 3)
                                        KikiFlg = GetKikiFlg_N(Kiki) 'フラグの判別
                                        Sign = 0
                                        HitNo = 2

                                        If Sign = 0 Then
                                            ' The body ID is still read from the row's HontID
                                            ' column, so this match reaches the same body row as a
                                            ' primary match on the same flexLocalKiki row would.
                                            HontID2 = CIntSafty(frmMain.flexLocalKiki.Item(i, LocalKikiIndex.HontID))
                                            HontRow2 = 0
                                            HontRow2 = frmMain.flexLocalKiki.FindRow(HontID2, 1, 14, False, True, False)
                                            If HontRow2 <> -1 Then
                                                If CDecSafty(frmMain.flexLocalKiki.Item(HontRow2, LocalKikiIndex.CalcQ_SA)) > 0 And CDecSafty(frmMain.flexLocalKiki.Item(HontRow2, LocalKikiIndex.CalcQ_RA)) > 0 Then
                                                    'Sign = 3（VAV対応）
                                                    Sign = 3
                                                Else
                                                    If CDecSafty(frmMain.flexLocalKiki.Item(HontRow2, LocalKikiIndex.CalcQ_SA)) > 0 Then
                                                        Sign = 1
                                                    ElseIf CDecSafty(frmMain.flexLocalKiki.Item(HontRow2, LocalKikiIndex.CalcQ_RA)) > 0 Then
                                                        Sign = 2
                                                    Else
                                                        Sign = 0
                                                    End If
                                                End If
                                            End If
                                        End If
                                        '本体の有無を含めて初回のみ
                                        Select Case Sign5
                                            Case 0
                                                Sign5 = Sign
                                            Case 1
                                                Select Case Sign
                                                    Case 1
                                                        Sign5 = 1
                                                    Case 2
                                                        Sign5 = 3
                                                    Case 3
                                                        Sign5 = 3
                                                End Select
                                            Case 2
                                                Select Case Sign
                                                    Case 1
                                                        Sign5 = 3
                                                    Case 2
                                                        Sign5 = 2
                                                    Case 3
                                                        Sign5 = 3
                                                End Select
                                            Case 3
                                                'VAV
                                                Sign5 = 3
                                        End Select
                                    End If
                                End If
                            End If
                        End If

                        '重複機種3
                        If HitNo = 0 Then
                            ' Third ID set, tried only while HitNo is 0. It compares ID3, IDSub3
                            ' and HoodID3, and the body lookup and merge work as above.
                            If ID = CIntSafty(frmMain.flexLocalKiki.Item(i, LocalKikiIndex.ID3)) Then
                                If IDSub = CIntSafty(frmMain.flexLocalKiki.Item(i, LocalKikiIndex.IDSub3)) Then
                                    If HoodID = CIntSafty(frmMain.flexLocalKiki.Item(i, LocalKikiIndex.HoodID3)) Then
                                        Kiki = frmMain.flexLocalKiki.Item(i, 3)
                                        KikiFlg = GetKikiFlg_N(Kiki) 'フラグの判別
                                        Sign = 0
                                        HitNo = 3

                                        If Sign = 0 Then
                                            HontID3 = CIntSafty(frmMain.flexLocalKiki.Item(i, LocalKikiIndex.HontID))
                                            HontRow3 = 0
                                            HontRow3 = frmMain.flexLocalKiki.FindRow(HontID3, 1, 14, False, True, False)
                                            If HontRow3 <> -1 Then
                                                If CDecSafty(frmMain.flexLocalKiki.Item(HontRow3, LocalKikiIndex.CalcQ_SA)) > 0 And CDecSafty(frmMain.flexLocalKiki.Item(HontRow3, LocalKikiIndex.CalcQ_RA)) > 0 Then
                                                    'Sign = 3（VAV対応）
                                                    Sign = 3
                                                Else
                                                    If CDecSafty(frmMain.flexLocalKiki.Item(HontRow3, LocalKikiIndex.CalcQ_SA)) > 0 Then
                                                        Sign = 1
                                                    ElseIf CDecSafty(frmMain.flexLocalKiki.Item(HontRow3, LocalKikiIndex.CalcQ_RA)) > 0 Then
                                                        Sign = 2
                                                    Else
                                                        Sign = 0
                                                    End If
                                                End If
                                            End If
                                        End If
                                        '本体の有無を含めて初回のみ
                                        Select Case Sign5
                                            Case 0
                                                Sign5 = Sign
                                            Case 1
                                                Select Case Sign
                                                    Case 1
                                                        Sign5 = 1
                                                    Case 2
                                                        Sign5 = 3
                                                    Case 3
                                                        Sign5 = 3
                                                End Select
                                            Case 2
                                                Select Case Sign
                                                    Case 1
                                                        Sign5 = 3
                                                    Case 2
                                                        Sign5 = 2
                                                    Case 3
                                                        Sign5 = 3
                                                End Select
                                            Case 3
                                                'VAV
                                                Sign5 = 3
                                        End Select
                                    End If
                                End If
                            End If
                        End If

                        '重複機種4
                        If HitNo = 0 Then
                            ' Fourth ID set, tried only while HitNo is 0. It compares ID4, IDSub4
                            ' and HoodID4, and is otherwise identical to the blocks above.
                            If ID = CIntSafty(frmMain.flexLocalKiki.Item(i, LocalKikiIndex.ID4)) Then
                                If IDSub = CIntSafty(frmMain.flexLocalKiki.Item(i, LocalKikiIndex.IDSub4)) Then
                                    If HoodID = CIntSafty(frmMain.flexLocalKiki.Item(i, LocalKikiIndex.HoodID4)) Then
                                        Kiki = frmMain.flexLocalKiki.Item(i, 3)
                                        KikiFlg = GetKikiFlg_N(Kiki) 'フラグの判別
                                        Sign = 0
                                        HitNo = 4

                                        If Sign = 0 Then
                                            HontID4 = CIntSafty(frmMain.flexLocalKiki.Item(i, LocalKikiIndex.HontID))
                                            HontRow4 = 0
                                            HontRow4 = frmMain.flexLocalKiki.FindRow(HontID4, 1, 14, False, True, False)
                                            If HontRow4 <> -1 Then
                                                If CDecSafty(frmMain.flexLocalKiki.Item(HontRow4, LocalKikiIndex.CalcQ_SA)) > 0 And CDecSafty(frmMain.flexLocalKiki.Item(HontRow4, LocalKikiIndex.CalcQ_RA)) > 0 Then
                                                    'Sign = 3（VAV対応）
                                                    Sign = 3
                                                Else
                                                    If CDecSafty(frmMain.flexLocalKiki.Item(HontRow4, LocalKikiIndex.CalcQ_SA)) > 0 Then
                                                        Sign = 1
                                                    ElseIf CDecSafty(frmMain.flexLocalKiki.Item(HontRow4, LocalKikiIndex.CalcQ_RA)) > 0 Then
                                                        Sign = 2
                                                    Else
                                                        Sign = 0
                                                    End If
                                                End If
                                            End If
                                        End If
                                        '本体の有無を含めて初回のみ
                                        Select Case Sign5
                                            Case 0
                                                Sign5 = Sign
                                            Case 1
                                                Select Case Sign
                                                    Case 1
                                                        Sign5 = 1
                                                    Case 2
                                                        Sign5 = 3
                                                    Case 3
                                                        Sign5 = 3
                                                End Select
                                            Case 2
                                                Select Case Sign
                                                    Case 1
                                                        Sign5 = 3
                                                    Case 2
                                                        Sign5 = 2
                                                    Case 3
                                                        Sign5 = 3
                                                End Select
                                            Case 3
                                                'VAV
                                                Sign5 = 3
                                        End Select
                                    End If
                                End If
                            End If
                        End If

                        '重複機種5
                        If HitNo = 0 Then
                            ' Fifth and last ID set, tried only while HitNo is 0. It compares ID5,
                            ' IDSub5 and HoodID5, and the body lookup and merge work as above.
                            If ID = CIntSafty(frmMain.flexLocalKiki.Item(i, LocalKikiIndex.ID5)) Then
                                If IDSub = CIntSafty(frmMain.flexLocalKiki.Item(i, LocalKikiIndex.IDSub5)) Then
                                    If HoodID = CIntSafty(frmMain.flexLocalKiki.Item(i, LocalKikiIndex.HoodID5)) Then
                                        Kiki = frmMain.flexLocalKiki.Item(i, 3)
                                        KikiFlg = GetKikiFlg_N(Kiki) 'フラグの判別
                                        Sign = 0
                                        HitNo = 5

                                        If Sign = 0 Then
                                            HontID5 = CIntSafty(frmMain.flexLocalKiki.Item(i, LocalKikiIndex.HontID))
                                            HontRow5 = 0
                                            HontRow5 = frmMain.flexLocalKiki.FindRow(HontID5, 1, 14, False, True, False)
                                            If HontRow5 <> -1 Then
                                                If CDecSafty(frmMain.flexLocalKiki.Item(HontRow5, LocalKikiIndex.CalcQ_SA)) > 0 And CDecSafty(frmMain.flexLocalKiki.Item(HontRow5, LocalKikiIndex.CalcQ_RA)) > 0 Then
                                                    'Sign = 3（VAV対応）
                                                    Sign = 3
                                                Else
                                                    If CDecSafty(frmMain.flexLocalKiki.Item(HontRow5, LocalKikiIndex.CalcQ_SA)) > 0 Then
                                                        Sign = 1
                                                    ElseIf CDecSafty(frmMain.flexLocalKiki.Item(HontRow5, LocalKikiIndex.CalcQ_RA)) > 0 Then
                                                        Sign = 2
                                                    Else
                                                        Sign = 0
                                                    End If
                                                End If
                                            End If
                                        End If
                                        '本体の有無を含めて初回のみ
                                        Select Case Sign5
                                            Case 0
                                                Sign5 = Sign
                                            Case 1
                                                Select Case Sign
                                                    Case 1
                                                        Sign5 = 1
                                                    Case 2
                                                        Sign5 = 3
                                                    Case 3
                                                        Sign5 = 3
                                                End Select
                                            Case 2
                                                Select Case Sign
                                                    Case 1
                                                        Sign5 = 3
                                                    Case 2
                                                        Sign5 = 2
                                                    Case 3
                                                        Sign5 = 3
                                                End Select
                                            Case 3
                                                'VAV
                                                Sign5 = 3
                                        End Select
                                    End If
                                End If
                            End If
                        End If

                    Next i

                    intColNo = 7
                    ' Converts the merged code into the value for column G: supply only (1) prints
                    ' 2, return only (2) prints 3, both (3) prints 1. When Sign5 is 0, because
                    ' nothing matched or no body row had a positive volume, column G is left
                    ' untouched.
                    Select Case Sign5
                        Case 1
                            xlsSheet.cells(LoopCount, intColNo) = 2

                        Case 2
                            xlsSheet.cells(LoopCount, intColNo) = 3

                        Case 3
                            xlsSheet.cells(LoopCount, intColNo) = 1

                    End Select

                End If


                'インポートサイン
                If CIntSafty(frmMain.flexRoomK.Item(intRowNo, flexRoomKIndex.Judge_Sw)) = 9 Then

                Else

                    ' Reached only when Judge_Sw is not 9. Rows marked 9 stop after column G, so
                    ' columns H to P stay as the template has them.
                    If CDecSafty(frmMain.flexRoomK.Item(intRowNo, flexRoomKIndex.NeedQ)) > 0 Then
                        ' Column H takes grid column 13 only when NeedQ is positive.
                        intColNo = 8
                        xlsSheet.cells(LoopCount, intColNo) = frmMain.flexRoomK.Item(intRowNo, 13)

                    End If
                    If CDecSafty(frmMain.flexRoomK.Item(intRowNo, flexRoomKIndex.KikiQ_Effect)) > 0 Then
                        intColNo = 9
                        xlsSheet.cells(LoopCount, intColNo) = frmMain.flexRoomK.Item(intRowNo, 48)

                    End If
                    intColNo = 10
                    ' Column J shows the supply label only when RASA_Sw equals 1. Every other
                    ' value, including 0 or blank, shows the exhaust label.
                    If CDecSafty(frmMain.flexRoomK.Item(intRowNo, flexRoomKIndex.RASA_Sw)) = 1 Then

                        xlsSheet.cells(LoopCount, intColNo) = "給気"

                    Else

                        xlsSheet.cells(LoopCount, intColNo) = "排気"

                    End If

                    ' Columns K to N take the trimmed text of grid columns 50, 52, 53 and 54.
                    intColNo = 11
                    xlsSheet.cells(LoopCount, intColNo) = Trim(frmMain.flexRoomK.Item(intRowNo, 50))  '機種・容量略記
                    intColNo = 12
                    xlsSheet.cells(LoopCount, intColNo) = Trim(frmMain.flexRoomK.Item(intRowNo, 52))  '備考
                    intColNo = 13
                    xlsSheet.cells(LoopCount, intColNo) = Trim(frmMain.flexRoomK.Item(intRowNo, 53))  'フード・グリスフィルター
                    intColNo = 14
                    xlsSheet.cells(LoopCount, intColNo) = Trim(frmMain.flexRoomK.Item(intRowNo, 54))  '追記
                    If CIntSafty(frmMain.flexRoomK.Item(intRowNo, flexRoomKIndex.Daisu)) > 0 Then
                        ' Column O shows the unit count only when Daisu is positive. Zero or blank
                        ' counts leave the cell empty.
                        intColNo = 15
                        xlsSheet.cells(LoopCount, intColNo) = CIntSafty(frmMain.flexRoomK.Item(intRowNo, flexRoomKIndex.Daisu))

                    End If
                    ' Column P receives the detail remarks from grid column 56. Data rows start at
                    ' row 8, so this never overwrites the header stamps in P1 to P3.
                    intColNo = 16
                    xlsSheet.cells(LoopCount, intColNo) = Trim(frmMain.flexRoomK.Item(intRowNo, 56))  '備考詳細


                End If

            End If

        Next intRowNo

        ' Runs after every grid row has been handled, even when no row was printed and no sheet
        ' was opened. It is not reached if ExSheetOpen2 failed earlier.
        If KankiSitei_D.Hyousi = 0 Then

            GetKankiSyubetu_S1()

        End If

    End Sub
End Module
