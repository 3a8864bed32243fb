' Writes the local ventilation judgment detail pages into Excel from frmMain.flexRoomK in three
' passes over the grid rows, each pass picking rows by the trimmed code in column 7. Rows coded
' C04 are grouped into runs of consecutive rows sharing the same ID, and each run is handed to
' KankiLocalPrint_S5_4. C05 rows and C06 rows each get a page of their own, set up through
' ExSheetOpen2. intPageNo is passed by reference to the caller and the helper, so it keeps
' counting across all three passes. Each printed C05 or C06 row has its page number written back
' into grid column 51, and a failed sheet open ends the whole routine at once.
Option Strict Off
Option Explicit On

Partial Module basExcel

    ''' <summary>
    ''' intPageNo comes in as the last page number used and leaves as the last one printed. This
    ''' routine raises it once per C05 or C06 sheet, before the sheet is opened, so a failed open
    ''' still leaves it incremented.
    ''' </summary>
    Private Sub KankiLocalPrint_S5(ByRef intPageNo As Short)

        ' w_R_W_Q holds whichever result value is being written next, while w_T_0 to w_T_2 hold
        ' the operands shown in the formula text.
        Dim w_R_W_Q As Decimal
        Dim w_T_0 As Decimal
        Dim w_T_1 As Decimal
        Dim w_T_2 As Decimal

        ' w_Gyou and w_filed are the row and column of the next cell written to xlsSheet, and they
        ' are reassigned before almost every write.
        Dim w_Gyou, w_filed As Short
        Dim RoomNo As Short
        ' GyoUnit is the fixed sheet row, 48, where each printed room's NeedQ value is repeated in
        ' column 10.
        Dim GyoUnit As Short
        Dim wGyou8 As Short
        Dim wGyou6 As Short
        Dim wSpaceNo1 As Short
        ' wSpaceNo1 and wCanma hold the first and last grid rows of a C04 run, and wSpaceNo holds
        ' the ID shared by that run.
        Dim wCanma As Short
        Dim wSpaceNo As Short
        Dim j As Short

        Dim w_Q1 As String
        Dim w_RankNo As String

        Dim SheetName As String
        Dim FileName As String
        Dim MasterSheetName As String

        Dim wFlgExOpen As Boolean

        Dim w_T_a0 As Decimal
        Dim w_T_HE As Decimal
        Dim w_T_HE04 As Decimal

        RoomNo = 0
        wGyou8 = 14

        w_Gyou = 0
        w_filed = 0
        wGyou6 = 0

        w_Q1 = ""
        w_RankNo = ""

        w_R_W_Q = 0
        w_T_0 = 0
        w_T_1 = 0
        w_T_2 = 0

        GyoUnit = 48

        wGyou8 = 9
        wGyou6 = 0

        wSpaceNo1 = 0
        wCanma = 0
        wSpaceNo = 0
        j = 0

        ' Row 0 of the grid is skipped, so the rows read are 1 through Rows.Count - 1. With only a
        ' header row, none of the three loops runs.
        For RoomNo = 1 To frmMain.flexRoomK.Rows.Count - 1

            w_RankNo = Trim(frmMain.flexRoomK.Item(RoomNo, 7))

            Select Case w_RankNo
                Case "C04"
                    w_Gyou = 0

                    wSpaceNo1 = RoomNo
                    wCanma = RoomNo

                    ' The ID column decides which rows belong together, and CIntSafty turns each
                    ' cell into a number before comparing.
                    wSpaceNo = CIntSafty(frmMain.flexRoomK.Item(RoomNo, basSub05.flexRoomKIndex.ID))

                    ' Scans forward from the row after the C04 row and stops at the first row
                    ' whose ID differs. For example, rows 3, 4 and 5 with ID 7 followed by row 6
                    ' with ID 8 give wSpaceNo1 = 3 and wCanma = 5. Following rows join the run by
                    ' sharing its ID, whatever their own code is.
                    For j = wSpaceNo1 + 1 To frmMain.flexRoomK.Rows.Count - 1
                        Debug.Print(CIntSafty(frmMain.flexRoomK.Item(j, basSub05.flexRoomKIndex.ID)) & vbTab & wSpaceNo)

                        If CIntSafty(frmMain.flexRoomK.Item(j, basSub05.flexRoomKIndex.ID)) = wSpaceNo Then
                            wCanma = j
                        Else
                            ' Ending at the first mismatch keeps the run contiguous, so a later
                            ' row with the same ID is not pulled in.
                            Exit For
                        End If

                    Next

                    ' If no following row shares the ID, wCanma is still the C04 row itself and a
                    ' one-row range is passed. After the call the counter is moved to wCanma, so
                    ' Next resumes at the first row after the run and covered rows are not read
                    ' again.
                    Call KankiLocalPrint_S5_4(intPageNo, wSpaceNo1, wCanma)

                    ' 同一部屋の場合
                    RoomNo = wCanma

            End Select
        Next

        ' wGyou8 gives row 10 as the formula row for the C05 pages.
        wGyou8 = 10
        wGyou6 = 0

        For RoomNo = 1 To frmMain.flexRoomK.Rows.Count - 1

            w_RankNo = Trim(frmMain.flexRoomK.Item(RoomNo, 7))

            Select Case w_RankNo
                Case "C05"  ' 駐車場
                    w_Gyou = 0
                Case Else
                    ' Rows with any other code jump to NEXT_FOR1, which skips page setup, output
                    ' and the page write-back.
                    GoTo NEXT_FOR1
            End Select

            wGyou6 = wGyou6 + 1

            ' Because the C05 case always resets w_Gyou to 0, this branch is taken for every
            ' matching row, so each parking row opens its own sheet and gets its own page number.
            If w_Gyou = 0 Then

                '-----------------------------------------------------------------------
                ' シートコピー
                '-----------------------------------------------------------------------
                ' ヘッダーコピー
                intPageNo = intPageNo + 1
                SheetName = "B駐車場"
                ' The sheet name carries the page number just assigned, for example 駐車場(p_12) for
                ' page 12.
                FileName = "駐車場" & "(p_" & intPageNo & ")"
                MasterSheetName = "Bプラン図"

                wFlgExOpen = ExSheetOpen2(SheetName, FileName, MasterSheetName)

                If wFlgExOpen = False Then
                    ' Leaving here skips the rest of this pass and the whole C06 pass, with
                    ' intPageNo already raised for the page that was not made.
                    Exit Sub
                End If

                ' プログレスバー
                frmMain.lblProcess.Text = "局所判定書 換気量算定詳細 出力中" & vbCrLf & "（駐車場）"
                frmMain.fraMess.BringToFront()
                ' DoEvents lets the form repaint the message before the Excel writes start.
                System.Windows.Forms.Application.DoEvents()

                ' カーソル（くるくる）
                frmMain.Cursor = System.Windows.Forms.Cursors.WaitCursor

                ' 計算書Noセット
                w_Gyou = 1
                w_filed = 11

                ' Rows 1 to 3 of column 11 form the page header: version number, management number
                ' and page number.
                xlsSheet.cells(w_Gyou, w_filed) = L_W.VerNo

                w_Gyou = 2
                w_filed = 11

                xlsSheet.cells(w_Gyou, w_filed) = "管理No." & Trim(L_W.KanriNo)

                w_Gyou = 3
                w_filed = 11

                xlsSheet.cells(w_Gyou, w_filed) = intPageNo

                w_Gyou = wGyou8

            Else
                w_Gyou = w_Gyou + 1
            End If

            ' Whatever row was chosen above, the room details always go to row 6.
            w_Gyou = 6

            '----------------------------------------------------------------
            ' 部屋名出力
            w_filed = 4
            ' Grid columns 0, 3 and 4 go to sheet columns 4, 6 and 9 of row 6.
            xlsSheet.cells(w_Gyou, w_filed) = frmMain.flexRoomK.Item(RoomNo, 0)

            '----------------------------------------------------------------
            ' 室用途出力
            w_filed = 6
            xlsSheet.cells(w_Gyou, w_filed) = frmMain.flexRoomK.Item(RoomNo, 3)

            '----------------------------------------------------------------
            ' 部屋番号出力
            w_filed = 9
            xlsSheet.cells(w_Gyou, w_filed) = frmMain.flexRoomK.Item(RoomNo, 4)

            '----------------------------------------------------------------
            ' 天井高さ 出力
            w_T_a0 = CDecSafty(frmMain.flexRoomK.Item(RoomNo, basSub05.flexRoomKIndex.In_1))

            Dim wGyou7 As Short
            wGyou7 = 0

            ' The ceiling height from In_1 picks the formula. Up to and including 2.5, the area
            ' line on row 10 is used; above 2.5, the volume line on row 13 is used. The other row
            ' is marked as not calculated and given 0.
            If w_T_a0 <= 2.5 Then
                wGyou7 = 0
            Else
                wGyou7 = 1
            End If

            Select Case wGyou7
                Case 0

                    ' 行の高さ取得
                    w_Gyou = wGyou8

                    w_filed = 10

                    '----------------------------------------------------------------
                    ' 床面積 出力
                    w_T_0 = CDecSafty(frmMain.flexRoomK.Item(RoomNo, basSub05.flexRoomKIndex.In_0))
                    ' For a floor area of 30 the cell reads 25 × 30 ＝. The result beside it is the
                    ' NeedQ column as stored, not computed here.
                    w_Q1 = "25 × " & w_T_0 & " ＝"
                    xlsSheet.cells(w_Gyou, w_filed) = w_Q1

                    ''----------------------------------------------------------------
                    '' 結果
                    w_filed = 11
                    w_R_W_Q = CDecSafty(frmMain.flexRoomK.Item(RoomNo, basSub05.flexRoomKIndex.NeedQ))

                    ' A zero NeedQ leaves the result cell untouched.
                    If w_R_W_Q <> 0 Then
                        xlsSheet.cells(w_Gyou, w_filed) = w_R_W_Q
                    End If

                    '----------------------------------------------------------------
                    ' 気積出力
                    w_Gyou = 13
                    w_filed = 10
                    ' Only one of rows 10 and 13 carries a formula for a room, so here row 13 gets
                    ' the placeholder text and a 0.
                    w_Q1 = "計算なし"
                    xlsSheet.cells(w_Gyou, w_filed) = w_Q1

                    w_filed = 11
                    xlsSheet.cells(w_Gyou, w_filed) = 0
                Case 1

                    ' 行の高さ取得
                    w_Gyou = wGyou8

                    w_filed = 10
                    ' 換気量出力

                    '----------------------------------------------------------------
                    ' 床面積 出力
                    w_Q1 = "計算なし"
                    xlsSheet.cells(w_Gyou, w_filed) = w_Q1

                    w_filed = 11
                    xlsSheet.cells(w_Gyou, w_filed) = 0

                    ' 行の高さ取得
                    w_Gyou = 13

                    w_filed = 10

                    w_T_0 = CDecSafty(frmMain.flexRoomK.Item(RoomNo, basSub05.flexRoomKIndex.In_0))
                    w_T_1 = CDecSafty(frmMain.flexRoomK.Item(RoomNo, basSub05.flexRoomKIndex.In_1))

                    ' For an area of 30 and a height of 3 the text is 10 × 30 × 3 ＝. Again, the
                    ' figure in column 11 is NeedQ as read from the grid.
                    w_Q1 = "10" & " × " & w_T_0 & " × " & w_T_1 & " ＝"

                    xlsSheet.cells(w_Gyou, w_filed) = w_Q1

                    ''----------------------------------------------------------------
                    '' 結果
                    w_filed = 11
                    w_R_W_Q = CDecSafty(frmMain.flexRoomK.Item(RoomNo, basSub05.flexRoomKIndex.NeedQ))

                    If w_R_W_Q <> 0 Then
                        xlsSheet.cells(w_Gyou, w_filed) = w_R_W_Q
                    End If
            End Select

            ' NeedQ is read again so that row 48 is filled whichever height case ran.
            w_R_W_Q = CDecSafty(frmMain.flexRoomK.Item(RoomNo, basSub05.flexRoomKIndex.NeedQ))

            If w_R_W_Q <> 0 Then

                w_filed = 10
                w_Gyou = GyoUnit

                xlsSheet.cells(w_Gyou, w_filed) = w_R_W_Q

            End If

            ' Grid column 51 records the page each room was printed on.
            frmMain.flexRoomK.Item(RoomNo, 51) = intPageNo
NEXT_FOR1:
        Next

        wGyou8 = 9
        wGyou6 = 0

        For RoomNo = 1 To frmMain.flexRoomK.Rows.Count - 1

            w_RankNo = Trim(frmMain.flexRoomK.Item(RoomNo, 7))

            Select Case w_RankNo
                Case "C06"  '受動喫煙
                    w_Gyou = 0
                Case Else
                    ' Only C06 rows are printed in this pass, and all others go to NEXT_FOR2.
                    GoTo NEXT_FOR2
            End Select

            wGyou6 = wGyou6 + 1

            If w_Gyou = 0 Then

                '-----------------------------------------------------------------------
                ' シートコピー
                '-----------------------------------------------------------------------
                ' ヘッダーコピー
                intPageNo = intPageNo + 1
                SheetName = "B受動喫煙"
                FileName = "受動喫煙" & "(p_" & intPageNo & ")"
                MasterSheetName = "Bプラン図"

                ' The sheet setup is the same as in the C05 pass, with B受動喫煙 as the sheet name and
                ' names such as 受動喫煙(p_13).
                wFlgExOpen = ExSheetOpen2(SheetName, FileName, MasterSheetName)

                If wFlgExOpen = False Then
                    Exit Sub
                End If

                ' プログレスバー
                frmMain.lblProcess.Text = "局所判定書 換気量算定詳細 出力中" & vbCrLf & "（受動喫煙）"
                frmMain.fraMess.BringToFront()
                System.Windows.Forms.Application.DoEvents()

                ' カーソル（くるくる）
                frmMain.Cursor = System.Windows.Forms.Cursors.WaitCursor

                ' 計算書Noセット
                w_Gyou = 1
                w_filed = 11

                xlsSheet.cells(w_Gyou, w_filed) = L_W.VerNo

                w_Gyou = 2
                w_filed = 11

                xlsSheet.cells(w_Gyou, w_filed) = "管理No." & Trim(L_W.KanriNo)

                w_Gyou = 3
                w_filed = 11

                xlsSheet.cells(w_Gyou, w_filed) = intPageNo

                w_Gyou = wGyou8
            Else
                w_Gyou = w_Gyou + 1
            End If

            w_Gyou = 6

            '----------------------------------------------------------------
            ' 部屋名出力
            w_filed = 4
            xlsSheet.cells(w_Gyou, w_filed) = frmMain.flexRoomK.Item(RoomNo, 0)

            '----------------------------------------------------------------
            ' 室用途出力
            w_filed = 6
            xlsSheet.cells(w_Gyou, w_filed) = frmMain.flexRoomK.Item(RoomNo, 3)

            '----------------------------------------------------------------
            ' 部屋番号出力
            w_filed = 9
            xlsSheet.cells(w_Gyou, w_filed) = frmMain.flexRoomK.Item(RoomNo, 4)

            ' 行の高さ取得
            w_Gyou = wGyou8

            '----------------------------------------------------------------
            ' 換気量出力
            w_T_HE = CDecSafty(frmMain.flexRoomK.Item(RoomNo, basSub05.flexRoomKIndex.In_2))

            '----------------------------------------------------------------
            ' 有効換気量
            w_T_HE04 = CDecSafty(frmMain.flexRoomK.Item(RoomNo, basSub05.flexRoomKIndex.In_6)) '第Ⅳ法

            w_Gyou = 10

            ' Row 10 shows the In_0 × In_1 × 3600 line only when In_2 is nonzero. With In_0 = 0.5
            ' and In_1 = 2 it reads 0.5 × 2 × 3600 ＝, and column 11 shows In_2 as stored, not the
            ' product.
            If w_T_HE = 0 Then
                w_Q1 = "計算なし"
                w_filed = 10
                xlsSheet.cells(w_Gyou, w_filed) = w_Q1

                w_filed = 11
                xlsSheet.cells(w_Gyou, w_filed) = 0

            Else
                w_T_0 = CDecSafty(frmMain.flexRoomK.Item(RoomNo, basSub05.flexRoomKIndex.In_0))
                w_T_1 = CDecSafty(frmMain.flexRoomK.Item(RoomNo, basSub05.flexRoomKIndex.In_1))
                w_Q1 = w_T_0 & " × " & w_T_1 & " × 3600 ＝"

                w_filed = 10
                xlsSheet.cells(w_Gyou, w_filed) = w_Q1

                w_R_W_Q = CDecSafty(frmMain.flexRoomK.Item(RoomNo, basSub05.flexRoomKIndex.In_2))

                If w_R_W_Q <> 0 Then
                    w_filed = 11
                    xlsSheet.cells(w_Gyou, w_filed) = w_R_W_Q
                End If
            End If

            w_Gyou = 13

            ' Row 13 holds the (In_3 × In_4) ÷ In_5 line when In_6 is nonzero, and otherwise the
            ' placeholder and 0. The result in column 11 is In_6 itself.
            If w_T_HE04 = 0 Then
                w_Q1 = "計算なし"
                w_filed = 10
                xlsSheet.cells(w_Gyou, w_filed) = w_Q1

                w_filed = 11
                xlsSheet.cells(w_Gyou, w_filed) = 0

            Else

                w_T_0 = CDecSafty(frmMain.flexRoomK.Item(RoomNo, basSub05.flexRoomKIndex.In_3)) '総P
                w_T_1 = CDecSafty(frmMain.flexRoomK.Item(RoomNo, basSub05.flexRoomKIndex.In_4)) '総Q

                w_T_2 = CDecSafty(frmMain.flexRoomK.Item(RoomNo, basSub05.flexRoomKIndex.In_5)) '但指定人員数×総喫煙本数

                ' With In_3 = 2, In_4 = 3 and In_5 = 4 the text is (2 × 3) ÷ 4 ＝, and nothing is
                ' divided in code.
                w_Q1 = "(" & w_T_0 & " × " & w_T_1 & ") ÷ " & w_T_2 & " ＝" '総Q
                w_filed = 10
                xlsSheet.cells(w_Gyou, w_filed) = w_Q1

                '----------------------------------------------------------------
                ' 結果
                w_R_W_Q = CDecSafty(frmMain.flexRoomK.Item(RoomNo, basSub05.flexRoomKIndex.In_6)) '第Ⅳ法

                If w_R_W_Q <> 0 Then
                    w_filed = 11
                    xlsSheet.cells(w_Gyou, w_filed) = w_R_W_Q
                End If
            End If

            ' Row 16 compares In_2 with In_6 and shows which one is larger.
            w_Gyou = 16

            ' 第Ⅳ法比較用
            w_T_0 = CDecSafty(frmMain.flexRoomK.Item(RoomNo, basSub05.flexRoomKIndex.In_2)) '総喫煙本数
            w_T_1 = CDecSafty(frmMain.flexRoomK.Item(RoomNo, basSub05.flexRoomKIndex.In_6)) '第Ⅳ法

            ' For In_2 = 12 and In_6 = 8 the cell reads 12 ＞ 8; equal values give ＝, and a smaller
            ' In_2 gives ＜. The text is written even when both values are 0.
            If w_T_0 > w_T_1 Then
                w_Q1 = w_T_0 & " ＞ " & w_T_1

            ElseIf w_T_0 = w_T_1 Then
                w_Q1 = w_T_0 & " ＝ " & w_T_1

            Else
                w_Q1 = w_T_0 & " ＜ " & w_T_1

            End If

            w_filed = 10
            xlsSheet.cells(w_Gyou, w_filed) = w_Q1

            ''----------------------------------------------------------------
            '' 結果
            w_R_W_Q = CDecSafty(frmMain.flexRoomK.Item(RoomNo, basSub05.flexRoomKIndex.NeedQ)) '総合評価法

            ' NeedQ goes beside the comparison on row 16 when nonzero, and below it is repeated on
            ' row 48, column 10.
            If w_R_W_Q <> 0 Then
                w_filed = 11
                xlsSheet.cells(w_Gyou, w_filed) = w_R_W_Q
            End If

            ''----------------------------------------------------------------
            '' 結果
            ''----------------------------------------------------------------
            w_R_W_Q = CDecSafty(frmMain.flexRoomK.Item(RoomNo, basSub05.flexRoomKIndex.NeedQ))

            If w_R_W_Q <> 0 Then

                w_filed = 10

                w_Gyou = GyoUnit
                xlsSheet.cells(w_Gyou, w_filed) = w_R_W_Q

            End If
            ' As in the C05 pass, the page number is written back to grid column 51.
            frmMain.flexRoomK.Item(RoomNo, 51) = intPageNo
NEXT_FOR2:
        Next

    End Sub
End Module
