' Exports the duct calculation for one selected row to an Excel sheet. Values from flexSelect and
' a tbl_Hontai lookup set up frmHinPQDuctMulti, its flexDuctCalc grid is saved to a work workbook,
' and that sheet is renamed and laid out as a printable calculation sheet. Module-level state
' links the steps: mintRASizeP, mintGrilleCnt and SelectRASA come from the lookup and pick the
' combos, hidden columns, header spans and titles, while xlsSheet and xlsApp carry every Excel
' write. The order matters: GetData must fill the grid before it is counted and saved, and every
' later cell address assumes seven inserted header rows and one inserted margin column. Below the
' data come a footer with airflow and pressure, the PQ chart picture, frequency and mode, notes
' and the company name, then borders and page setup.
Option Strict Off
Option Explicit On


Imports C1.Win.C1FlexGrid

Partial Module basExcel

    ''' <summary>
    ''' Works from the row of flexSelect given by intRow. Because flexSelect is passed ByRef and its
    ''' Row is set below, the caller sees the grid's current row moved to intRow. Three cases return
    ''' before any layout is written: the work grid has a single row, SelectRASA is -1, or
    ''' ExSheetOpen3 returns False.
    ''' </summary>
    Public Sub PrintPQPipeMulti(ByRef objTarget As Object, ByRef flexSelect As C1FlexGrid, ByRef intRow As Short)
        Dim intWeightBold As Integer
        Dim intDataRow As Integer
        Dim N As Integer
        Dim I As Short
        Dim intRA_Max As Short
        Dim intGriCnt As Short
        Dim Y As Short
        Dim H As Short
        Dim K As Short
        Dim j As Short
        Dim Hanbetsu As Short   'PQ表検索コンボの選択項目位置（0,1,2,3,4...）
        Dim intKikiFlg As Short
        Dim intWidthMax As Short
        Dim intHeightMax As Short
        Dim y1 As Short
        Dim x1 As Short
        Dim intQQ As Short
        Dim intRoomID As Short
        Dim intRoomIDSub As Short
        Dim intNoteType As Short
        Dim intStartCol As Short
        Dim intStartRow As Short
        Dim X As Short
        Dim lngDuctSw As Integer
        Dim sngGouken As Single
        Dim sngPh As Single
        Dim sngQh As Single
        '少数点丸める
        Dim g_Num As Single
        Dim strExcelRange As String
        Dim strExcelCol1 As String
        Dim strColName As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ"
        Dim strFDHinban As String = ""
        Dim strFile As String
        Dim strKikiName As String
        Dim strKikiFlg As String = ""
        Dim strRoomHinban As String
        Dim strIRoom As String
        Dim strJpgFile As String
        Dim strExcelWork As String
        Dim strRoom As String
        Dim strAni As String
        Dim rng As String
        Dim strHinban_P As String
        Dim strCol As String
        Dim strKeishin As String
        Dim strExcelSheet As String
        Dim strSheetName As String
        Dim strGrilleSet As String
        Dim intPos As Short
        Dim intKeishinLen As Short

        intRoomID = CIntSafty(flexSelect(intRow, SelectTextMatrixIndex.gcintSelectIdx_RoomID))
        intRoomIDSub = CIntSafty(flexSelect(intRow, SelectTextMatrixIndex.gcintSelectIdx_RoomIDSub))
        lngDuctSw = CLngSafty(flexSelect(intRow, SelectTextMatrixIndex.gcintSelectIdx_DuctSw))

        If CSngSafty(flexSelect(intRow, SelectTextMatrixIndex.gcintSelectIdx_EffectQ1)) <> 0 Then
            g_Num = CSngSafty(flexSelect(intRow, SelectTextMatrixIndex.gcintSelectIdx_EffectQ1))
        Else
            g_Num = CSngSafty(flexSelect(intRow, SelectTextMatrixIndex.gcintSelectIdx_EffectQ))
        End If
        K = CIntSafty(flexSelect(intRow, SelectTextMatrixIndex.gcintSelectIdx_Daisu))
        If K > 1 Then
            g_Num = g_Num / K
        End If

        'キキフラグの取得
        intKikiFlg = CIntSafty(flexSelect(intRow, SelectTextMatrixIndex.gcintSelectIdx_KikiFlg))

        '品番
        strKikiFlg = flexSelect(intRow, 22)   '機器品番
        ' Column 22 holds the device part number, which is used for the tbl_Hontai lookup, the
        ' form label and the sheet title. Column 25 feeds lblFDHinban and the part of the title
        ' after " + ".
        strFDHinban = flexSelect(intRow, 25) 'F品番
        '品名
        strKikiName = flexSelect(intRow, 1)
        strKeishin = flexSelect(intRow, 2) '計算径路
        intGriCnt = 0

        'Grille数が０だったら
        intGriCnt = CIntSafty(flexSelect(intRow, 43)) 'フラグ取得
        ' A zero or empty count in column 43 is shown as 1, so the label never reads as zero
        ' shared grilles. For example, 2 becomes 共用２ once StrConv widens the digit, and 0 becomes
        ' 共用１.
        If intGriCnt = 0 Then
            intGriCnt = 1
        End If
        strGrilleSet = "共用" & StrConv(intGriCnt, VbStrConv.Wide)


        ' When column 0 reads 個別 it replaces the shared label whatever column 43 held; the result
        ' lands in the 適用区分 value cell of the sheet header.
        If flexSelect(intRow, 0) = "個別" Then
            strGrilleSet = "個別"
        End If
        frmHinPQDuctMulti.Tag = "Initialize"            '初期処理中(Activateで参照する)
        '新しい品名のグリルをセット
        frmHinPQDuctMulti.InitilizeControls()

        strHinban_P = ""
        ' j starts at 0, so when tbl_Hontai has no matching row, or both max columns are null,
        ' mintGrilleCnt ends up 0.
        j = 0

        '------------------------------------------------------------
        'A品番の取得
        '------------------------------------------------------------
        strHinban_P = GetMainPN(strKikiFlg)

        '------------------------------------------------------------
        'グリル数の取得
        '------------------------------------------------------------
        mintPQDuctMode = 3   ' モードをセット
        ' Single quotes in the part number are doubled so the value stays inside the SQL string
        ' literal; for example, AB'C is sent as 'AB''C'. The reader is shared through gdbRDMst and
        ' is closed after the If on both branches.
        gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN='" & strHinban_P.Replace("'", "''") & "' Order by MAinPN"
        gdbRDMst = gcmdMst.ExecuteReader
        If gdbRDMst.HasRows = False Then
            '該当なし
        Else
            ' If several rows match, the last one read wins. RA values are taken first and
            ' replaced by SA values only when the grille size is 0. mintRASizeP is reset
            ' before the loop, so a null RA1_SizeP is read as 0.
            mintRASizeP = 0
            Do While gdbRDMst.Read
                If IsDBNull(gdbRDMst("RA_Max")) = False Then j = gdbRDMst("RA_Max") 'グリル数
                If IsDBNull(gdbRDMst("RA1_SizeP")) = False Then
                    mintRASizeP = gdbRDMst("RA1_SizeP") 'グリルサイズ(RA)
                End If

                ' SelectRASA is rewritten for every row read. 0 means the exhaust (RA) columns
                ' gave the size and 1 means the supply (SA) columns did. The sheet title and the
                ' 排気/給気 text branch on it later. If no row is read, it keeps whatever value it had
                ' before this call.
                SelectRASA = 0
                If mintRASizeP = 0 Then '給気だったら
                    If IsDBNull(gdbRDMst("SA_Max")) = False Then j = gdbRDMst("SA_Max") 'グリル数
                    If IsDBNull(gdbRDMst("SA1_SizeP")) = False Then
                        mintRASizeP = gdbRDMst("SA1_SizeP") 'グリルサイズ(SA)
                    End If
                    SelectRASA = 1
                End If
            Loop
        End If
        gdbRDMst.Close()
        ' mintGrilleCnt drives most layout choices below. A value of 1 hides a grid column and
        ' widens the right-hand header block; 2 fills a second grille combo.
        mintGrilleCnt = j 'グリルカウントの代入

        '------------------------------------------------------------
        ' グリルコンボセット（FY-GLP04固定）
        '------------------------------------------------------------
        mintMode = 0
        ' Gril_Set receives the size found above and mode 0. The combo text is then forced to
        ' FY-GLP04 whatever the lookup returned.
        Gril_Set(frmHinPQDuctMulti.cboGril_0, mintRASizeP, mintMode)
        frmHinPQDuctMulti.cboGril_0.Text = "FY-GLP04" '開始コード(RA1)
        If mintGrilleCnt = 2 Then
            Gril_Set(frmHinPQDuctMulti.cboGril_1, mintRASizeP, mintMode)
            frmHinPQDuctMulti.cboGril_1.Text = "FY-GLP04" '開始コード(RA1)

        End If
        If mintGrilleCnt = 1 Then
            ' With one grille, grid column 5 is hidden by a display width of 0. The sheet hides
            ' column 7 later for the same data, after the saved grid has been moved one column
            ' right.
            frmHinPQDuctMulti.flexDuctCalc.Cols(5).WidthDisplay = 0

        End If

        ' Setting the row here makes the frmMain.flexSelect current row read a few lines below
        ' point at intRow when the caller passes that same grid.
        flexSelect.Row = intRow

        frmHinPQDuctMulti.lblHinban.Text = strKikiFlg   '品番
        frmHinPQDuctMulti.lblFDHinban.Text = strFDHinban 'F品番
        frmHinPQDuctMulti.chkZetaHandMulti(strFDHinban, 0) 'Ｚ足付き
        ' GetData must run before the row and column counts are taken and before SaveExcel, since
        ' both work on the filled flexDuctCalc grid.
        frmHinPQDuctMulti.GetData() 'データをグリッドにセット

        frmHinPQDuctMulti.flexDuctCalc.Row = 34
        strKeishin = frmMain.flexSelect(frmMain.flexSelect.Row, 2)

        ' The path name is put into grid row 2, column 6 before the save, so it appears in the
        ' exported sheet.
        frmHinPQDuctMulti.flexDuctCalc(2, 6) = strKeishin 'RAまたはSA

        frmHinPQDuctMulti.flexDuctCalc.Rows.Fixed = 0
        frmHinPQDuctMulti.flexDuctCalc.Cols.Fixed = 0

        '最大数
        intHeightMax = frmHinPQDuctMulti.flexDuctCalc.Rows.Count
        intWidthMax = frmHinPQDuctMulti.flexDuctCalc.Cols.Count
        ' intRA_Max copies the grille count. A positive value adds the 室内端末の数 row 5 and extends
        ' the left header border down to row 5.
        intRA_Max = mintGrilleCnt

        intStartRow = 1
        ' These are grid positions before the sheet is shifted. After the row and column inserts
        ' below, the start row moves from 1 to 8 and the start column from 4 to 5.
        intStartCol = 4  'セルの開始列

        '特殊諸元(RA,SA)を開ける
        If intHeightMax = 1 Or SelectRASA = -1 Then
            ' A grid with only one row has nothing to lay out, and a SelectRASA of -1 stops output
            ' as well.
            Exit Sub
        Else

            ' Excel version 12 and later use the .xlsx format; older versions need .xls. The work
            ' file name is fixed, so every call reuses the same path.
            If mintExcelVer >= 12 Then
                strFile = gIni.strWorkFolder & "\" & "UndoRA01.xlsx"
            Else
                strFile = gIni.strWorkFolder & "\" & "UndoRA01.xls"
            End If

            ' Any earlier work file is deleted first, so SaveExcel writes a fresh workbook instead
            ' of meeting an existing file.
            If System.IO.File.Exists(strFile) Then
                System.IO.File.Delete(strFile)
            End If

            '特殊諸元のSave
            frmHinPQDuctMulti.flexDuctCalc.SaveExcel(strFile, "RA", CType(51, FileFlags)) 'RA書き込みシートの追加（フルパス）
            ' strExcelSheet is the sheet name SaveExcel just wrote; it is passed to ExSheetOpen3
            ' together with the new unique name.
            strExcelSheet = "RA"

            ' The values are read again from intRow. In particular, strKeishin was last taken
            ' through frmMain's current row, so this ensures the sheet name and 部屋名 cell use the
            ' caller's row.
            strKikiFlg = flexSelect(intRow, 22) '品番
            strKikiName = flexSelect(intRow, 1) '品名
            strKeishin = flexSelect(intRow, 2)  '計算径路

            'シート名の変更
            strExcelWork = ""
            If SelectRASA = 0 Then
                strExcelWork = "排気"
            ElseIf SelectRASA = 1 Then
                strExcelWork = "給気"
            End If

            'シート名に使えない文字を置き換える
            If chkKanriNo(strKeishin) = False Then
                ' When chkKanriNo returns False, every character in the list is replaced in place
                ' by the Mid statement; for example, 1F/LDK becomes 1F_LDK. The cleaned text is
                ' also what goes into the 部屋名 cell.
                intKeishinLen = strKeishin.Length
                For intPos = 1 To intKeishinLen
                    strExcelRange = Mid(strKeishin, intPos, 1)
                    Select Case strExcelRange
                        Case "\", "/", ":", ".", ";", "*", "?", """", "<", ">", "|"
                            Mid(strKeishin, intPos, 1) = "_"
                    End Select
                Next
            End If

            '使われていないシート名を探す
            H = 0
            ' Candidate names are numbered from (1) upward and the loop runs until CkExSheetName
            ' returns True. For example, H = 0 with name FAN and path LDK gives (1)FAN-LDK.
            Do
                strSheetName = "(" & H + 1 & ")" & strKikiName & "-" & strKeishin

                '31文字（末尾の所）
                If strSheetName.Length > 31 Then
                    ' Excel limits sheet names to 31 characters, so the tail is cut. The number
                    ' prefix is at the front and survives, so long names that truncate to the same
                    ' text are still told apart by it.
                    strSheetName = strSheetName.Substring(0, 31)
                End If
                If CkExSheetName(strSheetName) Then
                    Exit Do
                End If
                H = H + 1
            Loop

            'シート名設定
            If ExSheetOpen3(strExcelSheet, strSheetName, "BP排気") = False Then
                ' When the sheet cannot be set up, the sub ends here, before any layout is
                ' written.
                Exit Sub

            End If

            '特殊諸元の開始行まで移動
            strExcelCol1 = "" '移動先の列名
            ' The grid's column count is turned into a column letter. Counts up to 26 take that
            ' position of strColName; wider grids get an A prefix plus the letter at count minus
            ' 26, so 28 columns use A plus the 2nd letter.
            If intWidthMax <= 26 Then
                strExcelCol1 = AnsiMidB(strColName, intWidthMax, 1)
            Else
                strExcelCol1 = "A" & AnsiMidB(strColName, intWidthMax - 26, 1)
            End If

            strExcelRange = "A1:" & strExcelCol1 & "1" '移動範囲の設定

            '移動　＝　Insertで7行分空白にする
            xlsSheet.range(strExcelRange).insert
            ' Each insert of the row-1 range across the grid width pushes the saved data down one
            ' row, leaving rows 1 to 7 empty for the header. The count of seven must match the +7
            ' applied to intHeightMax and intStartRow below.
            xlsSheet.range(strExcelRange).insert
            xlsSheet.range(strExcelRange).insert
            xlsSheet.range(strExcelRange).insert
            xlsSheet.range(strExcelRange).insert
            xlsSheet.range(strExcelRange).insert
            xlsSheet.range(strExcelRange).insert

            ' Row 1 holds the title and is made taller; rows 5 to 7 copy row 4's height so the
            ' header rows match.
            xlsSheet.Cells(1, 1).RowHeight = 35.25
            xlsSheet.Cells(5, 1).RowHeight = xlsSheet.Cells(4, 1).RowHeight
            xlsSheet.Cells(6, 1).RowHeight = xlsSheet.Cells(4, 1).RowHeight
            xlsSheet.Cells(7, 1).RowHeight = xlsSheet.Cells(4, 1).RowHeight

            ' From here intHeightMax is the last sheet row of grid data. For example, a 40-row
            ' grid ends at row 47, with its first row at row 8.
            intHeightMax = intHeightMax + 7
            intStartRow = intStartRow + 7
            strExcelRange = "A1:A" & intHeightMax

            ' Inserting A1 down to the last row shifts the data one column right, leaving column A
            ' as a narrow margin. intWidthMax and intStartCol move by one to stay in step.
            xlsSheet.range(strExcelRange).insert '(列も追加する為)
            intWidthMax = intWidthMax + 1 '以降の計算のため１つ増やす
            intStartCol = intStartCol + 1

            xlsSheet.Cells(1, 1).ColumnWidth = 3 ''空白
            xlsSheet.Cells(1, 2).ColumnWidth = 12 ''品名
            xlsSheet.Cells(1, 3).ColumnWidth = 13 ''品番
            xlsSheet.Cells(1, 4).ColumnWidth = 8 ''単位
            xlsSheet.Cells(1, 5).ColumnWidth = 8.5 '単位数

            ' Every row from 2 to the end of the data gets a fixed height, which overrides the
            ' copies from row 4 made above. Only row 1 keeps its taller height.
            For I = 2 To intHeightMax
                xlsSheet.Cells(I, 1).RowHeight = 12.75
            Next

            ' Row intStartRow+18 (row 26 when data starts at row 8) is hidden. The bordered groups
            ' below skip it, ending at +17 and resuming at +19.
            xlsSheet.Cells(intStartRow + 18, 1).RowHeight = 0

            '残りの列の幅を設定
            For I = intStartCol To intWidthMax
                xlsSheet.Cells(1, I).ColumnWidth = 8.38
            Next
            ' With one grille, sheet column 7 (G) is hidden. This matches grid column 5 hidden
            ' earlier: that column, counted from 0, lands in sheet column 6 on save and in column
            ' 7 after the margin column is inserted.
            If mintGrilleCnt = 1 Then
                xlsSheet.Cells(1, 7).ColumnWidth = 0
            End If
            ' Column 5 is set again because the loop above starts at intStartCol, which is 5, and
            ' had set it to 8.38.
            xlsSheet.Cells(1, 5).ColumnWidth = 8.5

            strRoom = ""

            If SelectRASA = 0 Then 'RAだったら
                strRoom = "■排気用計算シート  "
            Else
                strRoom = "■給気用計算シート  "
            End If

            intQQ = 0
            strIRoom = strKikiFlg
            ' The title joins the value GetHinban_P returns for the device part number and the F
            ' part number with " + " between them.
            strRoomHinban = GetHinban_P(strIRoom)
            strRoom = strRoom & strRoomHinban & " + " & strFDHinban


            'セルB1にタイトルを入れる。
            xlsSheet.cells(1, 2) = strRoom
            With xlsSheet.Range("B1")
                .Font.Size = 11
            End With

            ' The version text goes in the last visible header column: J1 when column G is hidden
            ' for one grille, I1 otherwise. The cell is given the text format first so Excel keeps
            ' the value exactly as written.
            If mintGrilleCnt = 1 Then

                strExcelRange = "J1:J1"
                xlsSheet.Range(strExcelRange).NumberFormatLocal = "@"

                xlsSheet.Range(strExcelRange).HorizontalAlignment = -4152    '右揃え

                '版管理追加--------------.
                xlsSheet.cells(1, 10) = L_W.VerNo

            Else
                strExcelRange = "I1:I1"
                xlsSheet.Range(strExcelRange).NumberFormatLocal = "@"

                xlsSheet.Range(strExcelRange).HorizontalAlignment = -4152    '右揃え

                '版管理追加--------------.
                xlsSheet.cells(1, 9) = L_W.VerNo
            End If

            ' CSng raises an exception if a label's text is not a number, for example an empty
            ' label.
            sngQh = CSng(frmHinPQDuctMulti.lblQ1.Text)
            sngPh = CSng(frmHinPQDuctMulti.lblP1.Text)
            sngGouken = 1

            Hanbetsu = 0
            ' The 1 assigned above is replaced by GetEffect's result. That result serves both as
            ' the ratio shown in D3 and as the multiplier for the effective airflow in E2.
            sngGouken = GetEffect(strKikiFlg, Hanbetsu)

            'セルB2に有効換気量のタイトルをいれる
            xlsSheet.Range("B2:C2").MergeCells = True
            xlsSheet.cells(2, 2) = "有効換気量"
            xlsSheet.cells(2, 4) = "（ｍ3/ｈ）"
            With xlsSheet.Range("B2:N2")
                .HorizontalAlignment = -4108     '中央寄せ
            End With
            strCol = ""
            If mintGrilleCnt = 1 Then
                strCol = "G"
            Else
                strCol = "F"
            End If
            ' Effective airflow is the system airflow times the ratio before CsngMar2; for
            ' example, 120 m3/h at 0.85 gives 102.
            xlsSheet.cells(2, 5) = CsngMar2(sngQh * sngGouken) '有効風量
            xlsSheet.Range("B3:C3").MergeCells = True
            xlsSheet.cells(3, 2) = "有効換気量率"
            With xlsSheet.Range("B3:N3")
                .HorizontalAlignment = -4108     '中央寄せ
            End With
            strExcelRange = "D3:" & strCol & "3"
            strExcelRange = "D3:E3"
            xlsSheet.Range(strExcelRange).MergeCells = True
            ' The ratio shows three decimals unless the third is 0, in which case it shows two. So
            ' 0.875 stays 0.875, 0.85 becomes 0.85, and 1 becomes 1.00.
            strExcelRange = Format(sngGouken, "0.000")
            If Right(strExcelRange, 1) = "0" Then
                strExcelRange = Format(sngGouken, "0.00")
            End If
            xlsSheet.cells(3, 4) = strExcelRange
            xlsSheet.Range("B4:C4").MergeCells = True
            xlsSheet.cells(4, 2) = "システム風量"
            xlsSheet.cells(4, 4) = "（ｍ3/ｈ）"
            With xlsSheet.Range("B4:N4")
                .HorizontalAlignment = -4108     '中央寄せ
            End With
            strExcelRange = "E4:" & strCol & "4"
            xlsSheet.cells(4, 5) = CsngMar2(sngQh) 'システム風量


            If intRA_Max > 0 Then

                xlsSheet.Range("B5:C5").MergeCells = True
                xlsSheet.cells(5, 2) = "室内端末の数"
                xlsSheet.cells(5, 4) = "個"
                With xlsSheet.Range("B5:N5")
                    .HorizontalAlignment = -4108     '中央寄せ
                End With
                strExcelRange = "E5:" & strCol & "5"
                xlsSheet.cells(5, 5) = intRA_Max
            End If

            If mintGrilleCnt = 1 Then
                xlsSheet.Range("F2:H2").MergeCells = True
                xlsSheet.cells(2, 6) = "適用区分"
                xlsSheet.Range("I2:J2").MergeCells = True
                xlsSheet.cells(2, 9) = strGrilleSet
            Else
                xlsSheet.Range("F2:G2").MergeCells = True
                xlsSheet.cells(2, 6) = "適用区分"
                xlsSheet.Range("H2:I2").MergeCells = True
                xlsSheet.cells(2, 8) = strGrilleSet
            End If


            If mintGrilleCnt = 1 Then
                xlsSheet.Range("F3:H3").MergeCells = True
                xlsSheet.cells(3, 6) = "計算径路"
                xlsSheet.Range("I3:J3").MergeCells = True
                ' The row labelled 計算径路 receives strKikiName, taken from selection column 1. The
                ' row labelled 部屋名 receives the cleaned path text.
                xlsSheet.cells(3, 9) = strKikiName
            Else
                xlsSheet.Range("F3:G3").MergeCells = True
                xlsSheet.cells(3, 6) = "計算径路"
                xlsSheet.Range("H3:I3").MergeCells = True
                xlsSheet.cells(3, 8) = strKikiName
            End If


            If mintGrilleCnt = 1 Then
                xlsSheet.Range("F4:H4").MergeCells = True
                xlsSheet.cells(4, 6) = "管理No."
                xlsSheet.Range("I4:J4").MergeCells = True
                xlsSheet.cells(4, 9) = L_W.KanriNo
            Else
                xlsSheet.Range("F4:G4").MergeCells = True
                xlsSheet.cells(4, 6) = "管理NO"
                xlsSheet.Range("H4:I4").MergeCells = True
                xlsSheet.cells(4, 8) = L_W.KanriNo
            End If


            If mintGrilleCnt = 1 Then
                xlsSheet.Range("F5:H5").MergeCells = True
                xlsSheet.cells(5, 6) = "部屋名"
                xlsSheet.Range("I5:J5").MergeCells = True
                xlsSheet.cells(5, 9) = strKeishin
            Else
                xlsSheet.Range("F5:G5").MergeCells = True
                xlsSheet.cells(5, 6) = "部屋名"
                xlsSheet.Range("H5:I5").MergeCells = True
                xlsSheet.cells(5, 8) = strKeishin
            End If

            'システム風量・最大圧力損失
            xlsSheet.cells(intHeightMax + 3, 3) = "システム風量"
            ' The footer sits three rows below the last data row. With data ending at row 47,
            ' system airflow goes in row 50 and maximum pressure loss in row 51, both in columns C
            ' to E.
            xlsSheet.cells(intHeightMax + 3, 4) = CsngMar2(sngQh)
            xlsSheet.cells(intHeightMax + 3, 5) = "m3/h"

            xlsSheet.cells(intHeightMax + 4, 3) = "最大圧力損失"
            xlsSheet.cells(intHeightMax + 4, 4) = Format(CsngMar2(sngPh), "0.00")
            xlsSheet.cells(intHeightMax + 4, 5) = "Pa"

            ' The PQ chart goes through a temporary JPEG in the work folder because AddPicture
            ' takes a file name. With LinkToFile False and SaveWithDocument True, the sheet keeps
            ' its own copy, so the file can be deleted afterwards.
            strJpgFile = gIni.strWorkFolder & "\PQImage.jpg"
            'メイン(FY-GLP04)PQ図取得
            frmMain.picPQ_1.Image.Save(strJpgFile.Replace("\", "/"), System.Drawing.Imaging.ImageFormat.Jpeg)

            ' The picture's top-left corner is aligned to column B, six rows below the last data
            ' row (row 53 in the 47-row example).
            rng = "B" & intHeightMax + 6

            With xlsSheet.Shapes.AddPicture(FileName:=strJpgFile, _
                     LinkToFile:=False, _
                     SaveWithDocument:=True, _
                     Left:=CSng(xlsSheet.Range(rng).Left), _
                     Top:=CSng(xlsSheet.Range(rng).top), _
                     Width:=0, _
                     Height:=0)
                ' Width and Height of 0 are undone by scaling both sides by factor 1 relative to
                ' the original size (-1 is msoTrue), so the image appears at its native size.
                .ScaleHeight(1, -1)
                .ScaleWidth(1, -1)
            End With

            If My.Computer.FileSystem.FileExists(strJpgFile) Then
                My.Computer.FileSystem.DeleteFile(strJpgFile)
            End If

            X = 0
            strAni = ""

            '周波数・運転モード挿入
            X = intHeightMax + 30
            ' Frequency and mode start 30 rows below the data end, after the picture area: labels
            ' go in row X and values in row X+1 (rows 77 and 78 in the example).
            xlsSheet.cells(X, 2) = "周波数"
            xlsSheet.cells(X + 1, 2) = CStr(L_W.Hz) & "Hz"
            xlsSheet.cells(X, 3) = "運転モード"
            ' gintNoch is read as a 1-based choice, so a value of 2 takes the text of cmdNoti(1).
            strAni = frmHinPQDuctMulti.cmdNoti(gintNoch - 1).Text
            xlsSheet.cells(X + 1, 3) = strAni

            With xlsSheet.Range("B" & X & ":C" & X + 1)
                .HorizontalAlignment = -4108     '中央寄せ
            End With

            '注意書き追加
            Y = intHeightMax + 33
            intKikiFlg = CIntSafty(flexSelect(intRow, SelectTextMatrixIndex.gcintSelectIdx_KikiFlg))
            ' With intNoteType at 1, the Else branch runs and writes six notes from row Y to Y+5,
            ' which is rows 80 to 85 when data ends at row 47.
            intNoteType = 1
            If intNoteType = 0 Then
                xlsSheet.cells(Y, 2) = "※ﾊﾟｲﾌﾟﾌｧﾝの静圧-風量特性曲線には、塩ビ管0.3mの抵抗を含んでいます。（社）日本電機工業会規格（JEM　I386より）"
                xlsSheet.cells(Y + 1, 2) = "※本計算は建築基準法及び施行令等(シックハウス対策)に基づいた計算値です。"
                xlsSheet.cells(Y + 2, 2) = "　　実際の風量は住宅性能、設置条件により異なる場合があります。"
                xlsSheet.cells(Y + 3, 2) = ""
                xlsSheet.cells(Y + 4, 2) = ""

            Else
                xlsSheet.cells(Y, 2) = "※システム風量とは部材等一式を装着した時の値です。"
                xlsSheet.cells(Y + 1, 2) = "※計算表の品名の下に記載されている品番は、""▼最大""と表示されている経路で使用されている品番を記載しています。"
                xlsSheet.cells(Y + 2, 2) = "※施工時はそれぞれのダクト長さ及び曲がりの数以内で行ってください、変更の場合再計算が必要です。"
                xlsSheet.cells(Y + 3, 2) = "※本計算は建築基準法及び施行令等(シックハウス対策)に基づいた計算値です。"
                xlsSheet.cells(Y + 4, 2) = "　　実際の風量は住宅性能、設置条件により異なる場合があります。"
                xlsSheet.cells(Y + 5, 2) = "※本資料は貴社情報による参考資料です。施工時には建築士と十分な最終確認を行ってください。"
            End If

            ' The company name goes two rows below the last note, at Y+7; the print area later
            ' ends one row after it, at Y+8.
            xlsSheet.cells(Y + 7, 2) = mstrPQKaisyaName


            '罫線
            intDataRow = 4 'データ開始行
            intWeightBold = 3 '線の太さ（下部）
            N = 2        '線の太さ

            '枠
            If mintGrilleCnt = 1 Then
                strExcelRange = "B2:J3"
            Else
                strExcelRange = "B2:I3"
            End If
            With xlsSheet.Range(strExcelRange).Borders
                .ColorIndex = 1
                .LineStyle = 1S                '実線
                .Weight = N
            End With

            ' Rows 4 and 5 are boxed together only when row 5 received the terminal count. Both
            ' grille branches use the same range, since the left block stays within B:E.
            If intRA_Max > 0 Then

                If mintGrilleCnt = 1 Then
                    strExcelRange = "B4:E5"

                Else
                    strExcelRange = "B4:E5"

                End If

            Else

                If mintGrilleCnt = 1 Then

                    strExcelRange = "B4:E4"

                Else

                    strExcelRange = "B4:E4"

                End If
            End If

            With xlsSheet.Range(strExcelRange).Borders
                .ColorIndex = 1
                .LineStyle = 1S                '実線
                .Weight = N
            End With

            '右側の項目
            If mintGrilleCnt = 1 Then
                strExcelRange = "F4:J5"

            Else
                strExcelRange = "F4:I5"

            End If

            With xlsSheet.Range(strExcelRange).Borders
                .ColorIndex = 1
                .LineStyle = 1S                '実線
                .Weight = N
            End With

            '計算結果
            strExcelRange = "F" & intStartRow & ":H" & intHeightMax

            ' The result columns F to H get all borders, cell by cell, from the first data row to
            ' the last.
            With xlsSheet.Range(strExcelRange).Borders
                .ColorIndex = 1
                .LineStyle = 1S                '実線
                .Weight = N
            End With

            'データヘッダー2行目を縮小して全体が表示されるようにする
            y1 = intStartRow + 2
            ' The second data-header row across E:H shrinks its text so long headers stay readable
            ' within the fixed widths.
            strExcelRange = "E" & y1 & ":H" & y1

            xlsSheet.Range(strExcelRange).ShrinkToFit = True

            ' Here y1 and x1 are the first and third data rows (8 and 10 in the example). The four
            ' edge calls that follow outline B:E across those rows, applying index 3 to the
            ' top-row range, 1 to the left column, 4 to the bottom row and 2 to the right column.
            y1 = intStartRow + 0                '行ずれ
            x1 = intStartRow + 2                    '行ずれ
            strExcelRange = "B" & y1 & ":E" & y1

            With xlsSheet.Range(strExcelRange).Borders(3S)
                .ColorIndex = 1
                .LineStyle = 1S                '実線
                .Weight = N
            End With

            strExcelRange = "B" & y1 & ":B" & x1

            With xlsSheet.Range(strExcelRange).Borders(1S)
                .ColorIndex = 1
                .LineStyle = 1S                '実線
                .Weight = N
            End With

            strExcelRange = "B" & x1 & ":E" & x1

            With xlsSheet.Range(strExcelRange).Borders(4S)
                .ColorIndex = 1
                .LineStyle = 1S                '実線
                .Weight = N
            End With

            strExcelRange = "E" & y1 & ":E" & x1

            With xlsSheet.Range(strExcelRange).Borders(2S)
                .ColorIndex = 1
                .LineStyle = 1S                '実線
                .Weight = N
            End With

            ' The same four-edge pattern now outlines column B for each item group: rows +3 to +8,
            ' +9 to +17, +19 to +27, +28 to +33, and the single row +34. In each group, the last B
            ' cell is right-aligned, column E is centred above it, and the group's second row
            ' shrinks to fit.
            y1 = intStartRow + 3
            x1 = intStartRow + 8
            strExcelRange = "B" & y1 & ":B" & y1

            With xlsSheet.Range(strExcelRange).Borders(3S)
                .ColorIndex = 1
                .LineStyle = 1S                '実線
                .Weight = N
            End With

            strExcelRange = "B" & y1 & ":B" & x1

            With xlsSheet.Range(strExcelRange).Borders(1S)
                .ColorIndex = 1
                .LineStyle = 1S                '実線
                .Weight = N
            End With

            strExcelRange = "B" & x1 & ":B" & x1

            With xlsSheet.Range(strExcelRange).Borders(4S)
                .ColorIndex = 1
                .LineStyle = 1S                '実線
                .Weight = N
            End With

            strExcelRange = "B" & y1 & ":B" & x1

            With xlsSheet.Range(strExcelRange).Borders(2S)
                .ColorIndex = 1
                .LineStyle = 1S                '実線
                .Weight = N
            End With

            With xlsSheet.Range("B" & x1)
                .HorizontalAlignment = -4152     '右寄せ
            End With

            strExcelRange = "E" & y1 & ":E" & x1 - 1

            With xlsSheet.Range(strExcelRange)
                .HorizontalAlignment = -4108     '中央寄せ
            End With

            'タイトル
            y1 = intStartRow + 3 + 1

            strExcelRange = "B" & y1 & ":B" & y1

            xlsSheet.Range(strExcelRange).ShrinkToFit = True

            ' Second group: rows +9 to +17, ending just above the hidden row +18.
            y1 = intStartRow + 9
            x1 = intStartRow + 17

            strExcelRange = "B" & y1 & ":B" & y1

            With xlsSheet.Range(strExcelRange).Borders(3S)
                .ColorIndex = 1
                .LineStyle = 1S                '実線
                .Weight = N
            End With

            strExcelRange = "B" & y1 & ":B" & x1

            With xlsSheet.Range(strExcelRange).Borders(1S)
                .ColorIndex = 1
                .LineStyle = 1S                '実線
                .Weight = N
            End With

            strExcelRange = "B" & x1 & ":B" & x1

            With xlsSheet.Range(strExcelRange).Borders(4S)
                .ColorIndex = 1
                .LineStyle = 1S                '実線
                .Weight = N
            End With

            strExcelRange = "B" & y1 & ":B" & x1

            With xlsSheet.Range(strExcelRange).Borders(2S)
                .ColorIndex = 1
                .LineStyle = 1S                '実線
                .Weight = N
            End With

            With xlsSheet.Range("B" & x1)
                .HorizontalAlignment = -4152     '右寄せ
            End With

            strExcelRange = "E" & y1 & ":E" & x1 - 1

            With xlsSheet.Range(strExcelRange)
                .HorizontalAlignment = -4108     '中央寄せ
            End With

            y1 = intStartRow + 9 + 1

            strExcelRange = "B" & y1 & ":B" & y1

            xlsSheet.Range(strExcelRange).ShrinkToFit = True

            ' Third group: rows +19 to +27, starting just below the hidden row.
            y1 = intStartRow + 19
            x1 = intStartRow + 27

            strExcelRange = "B" & y1 & ":B" & y1

            With xlsSheet.Range(strExcelRange).Borders(3S)
                .ColorIndex = 1
                .LineStyle = 1S                '実線
                .Weight = N
            End With

            strExcelRange = "B" & y1 & ":B" & x1

            With xlsSheet.Range(strExcelRange).Borders(1S)
                .ColorIndex = 1
                .LineStyle = 1S                '実線
                .Weight = N
            End With

            strExcelRange = "B" & x1 & ":B" & x1

            With xlsSheet.Range(strExcelRange).Borders(4S)
                .ColorIndex = 1
                .LineStyle = 1S                '実線
                .Weight = N
            End With

            strExcelRange = "B" & y1 & ":B" & x1

            With xlsSheet.Range(strExcelRange).Borders(2S)
                .ColorIndex = 1
                .LineStyle = 1S                '実線
                .Weight = N
            End With

            y1 = intStartRow + 19 + 1

            strExcelRange = "B" & y1 & ":B" & y1

            xlsSheet.Range(strExcelRange).ShrinkToFit = True

            With xlsSheet.Range("B" & x1)
                .HorizontalAlignment = -4152     '右寄せ
            End With

            strExcelRange = "E" & y1 & ":E" & x1 - 1

            With xlsSheet.Range(strExcelRange)
                .HorizontalAlignment = -4108     '中央寄せ
            End With

            ' Fourth group: rows +28 to +33.
            y1 = intStartRow + 28
            x1 = intStartRow + 33

            strExcelRange = "B" & y1 & ":B" & y1

            With xlsSheet.Range(strExcelRange).Borders(3S)
                .ColorIndex = 1
                .LineStyle = 1S                '実線
                .Weight = N
            End With

            strExcelRange = "B" & y1 & ":B" & x1

            With xlsSheet.Range(strExcelRange).Borders(1S)
                .ColorIndex = 1
                .LineStyle = 1S                '実線
                .Weight = N
            End With

            strExcelRange = "B" & x1 & ":B" & x1

            With xlsSheet.Range(strExcelRange).Borders(4S)
                .ColorIndex = 1
                .LineStyle = 1S                '実線
                .Weight = N
            End With

            strExcelRange = "B" & y1 & ":B" & x1

            With xlsSheet.Range(strExcelRange).Borders(2S)
                .ColorIndex = 1
                .LineStyle = 1S                '実線
                .Weight = N
            End With

            With xlsSheet.Range("B" & x1)
                .HorizontalAlignment = -4152     '右寄せ
            End With

            strExcelRange = "E" & y1 & ":E" & x1 - 1

            With xlsSheet.Range(strExcelRange)
                .HorizontalAlignment = -4108     '中央寄せ
            End With

            y1 = intStartRow + 28 + 1

            strExcelRange = "B" & y1 & ":B" & y1

            xlsSheet.Range(strExcelRange).ShrinkToFit = True

            ' Row +34 stands alone, so y1 and x1 are equal and the four edges box a single cell.
            y1 = intStartRow + 34
            x1 = intStartRow + 34

            strExcelRange = "B" & y1 & ":B" & y1

            With xlsSheet.Range(strExcelRange).Borders(3S)
                .ColorIndex = 1
                .LineStyle = 1S                '実線
                .Weight = N
            End With

            strExcelRange = "B" & y1 & ":B" & x1

            With xlsSheet.Range(strExcelRange).Borders(1S)
                .ColorIndex = 1
                .LineStyle = 1S                '実線
                .Weight = N
            End With

            strExcelRange = "B" & x1 & ":B" & x1

            With xlsSheet.Range(strExcelRange).Borders(4S)
                .ColorIndex = 1
                .LineStyle = 1S                '実線
                .Weight = N
            End With

            strExcelRange = "B" & y1 & ":B" & x1

            With xlsSheet.Range(strExcelRange).Borders(2S)
                .ColorIndex = 1
                .LineStyle = 1S                '実線
                .Weight = N
            End With

            'データ行の罫線
            y1 = intStartRow + 3
            x1 = intStartRow + 34
            ' Each data row from +3 to +34 gets its own C:E box, so the item groups are ruled row
            ' by row inside the column-B outlines.
            For I = y1 To x1
                strExcelRange = "C" & I & ":E" & I

                With xlsSheet.Range(strExcelRange).Borders(3S)
                    .ColorIndex = 1
                    .LineStyle = 1S                '実線
                    .Weight = N
                End With

                strExcelRange = "C" & I & ":C" & I

                With xlsSheet.Range(strExcelRange).Borders(1S)
                    .ColorIndex = 1
                    .LineStyle = 1S                '実線
                    .Weight = N
                End With

                strExcelRange = "C" & I & ":E" & I

                With xlsSheet.Range(strExcelRange).Borders(4S)
                    .ColorIndex = 1
                    .LineStyle = 1S                '実線
                    .Weight = N
                End With

                strExcelRange = "E" & I & ":E" & I

                With xlsSheet.Range(strExcelRange).Borders(2S)
                    .ColorIndex = 1
                    .LineStyle = 1S                '実線
                    .Weight = N
                End With
            Next

            strExcelRange = "D" & intStartRow & ":D" & intHeightMax

            With xlsSheet.Range(strExcelRange)
                .HorizontalAlignment = -4108     '中央寄せ
            End With

            strExcelRange = "E" & intStartRow & ":E" & intHeightMax

            With xlsSheet.Range(strExcelRange)
                .HorizontalAlignment = -4152     '右寄せ
            End With

            '周波数・運転モードの枠
            strExcelRange = "B" & intHeightMax + 30 & ":C" & intHeightMax + 31

            ' The footer boxes use intWeightBold instead of N, so they stand apart from the data
            ' borders.
            With xlsSheet.Range(strExcelRange).Borders
                .ColorIndex = 1
                .LineStyle = 1S                '実線
                .Weight = intWeightBold
            End With

            'システム風量・最大圧力損失の枠
            strExcelRange = "C" & intHeightMax + 3 & ":C" & intHeightMax + 4

            ' Column C gets all borders over the two footer rows. D:E gets top edges on both rows,
            ' a bottom edge on the second row and a right edge down both, which closes one box
            ' around the values.
            With xlsSheet.Range(strExcelRange).Borders
                .ColorIndex = 1
                .LineStyle = 1S                '実線
                .Weight = intWeightBold
            End With

            strExcelRange = "D" & intHeightMax + 3 & ":E" & intHeightMax + 3

            With xlsSheet.Range(strExcelRange).Borders(3S)
                .ColorIndex = 1
                .LineStyle = 1S                '実線
                .Weight = intWeightBold
            End With

            strExcelRange = "D" & intHeightMax + 4 & ":E" & intHeightMax + 4

            With xlsSheet.Range(strExcelRange).Borders(3S)
                .ColorIndex = 1
                .LineStyle = 1S                '実線
                .Weight = intWeightBold
            End With

            strExcelRange = "D" & intHeightMax + 4 & ":E" & intHeightMax + 4

            With xlsSheet.Range(strExcelRange).Borders(4S)
                .ColorIndex = 1
                .LineStyle = 1S                '実線
                .Weight = intWeightBold
            End With

            strExcelRange = "E" & intHeightMax + 3 & ":E" & intHeightMax + 4

            With xlsSheet.Range(strExcelRange).Borders(2S)
                .ColorIndex = 1
                .LineStyle = 1S                '実線
                .Weight = intWeightBold
            End With

            ' The print area's right edge is the column after the data when that fits within Z,
            ' otherwise U, and never narrower than L. For example, a width of 9 gives 10, which is
            ' below 14, so L is used; 15 gives the 16th letter, P; 30 gives U.
            strExcelCol1 = ""
            If intWidthMax + 1 <= 26 Then
                strExcelCol1 = AnsiMidB(strColName, intWidthMax + 1, 1)
            End If
            If strExcelCol1 = "" Then
                strExcelCol1 = "U"
            End If

            If intWidthMax + 1 < 14 Then
                strExcelCol1 = "L"
            End If

            '印刷範囲
            strExcelRange = "A1:" & strExcelCol1 & Y + 8

            ' The sheet is fitted to one page in each direction; Zoom must be False for the
            ' FitToPages settings to take effect.
            With xlsSheet.PageSetup
                .PrintArea = strExcelRange
                .Zoom = False
                .FitToPagesTall = 1
                .FitToPagesWide = 1

            End With

            With xlsSheet.PageSetup
                ' PageSetup measures margins in points, so the centimetre values are converted
                ' through the Excel application.
                .LeftMargin = xlsApp.CentimetersToPoints(1.3)
                .RightMargin = xlsApp.CentimetersToPoints(1.3)
                .TopMargin = xlsApp.CentimetersToPoints(2.1)
                .BottomMargin = xlsApp.CentimetersToPoints(2.1)
                .HeaderMargin = xlsApp.CentimetersToPoints(1.3)
                .FooterMargin = xlsApp.CentimetersToPoints(1.3)
            End With

            '開始セルを選択
            xlsSheet.Cells(1, 1).Select()
            ' The form is disposed only on this full path, after A1 is selected so the sheet opens
            ' at its top.
            frmHinPQDuctMulti.Dispose()
            Application.DoEvents()


        End If

    End Sub

End Module
