' Compares the duct sheets of two PQ rows and handles several main-form commands: symbol scale,
' paste release, room detail, terminal area and apply-category propagation, and symbol ratio
' reset. For the comparison, each PQ row is resolved to a row of flexSystem2. That row's sheet is
' either loaded from a cached UndoPQ file in the work folder or built into flexRA by SetDuctSheet
' and then cached. The first sheet is copied into flexRA99 before flexRA is overwritten by the
' second, so the order of the two builds matters. The other handlers index per-drawing arrays with
' L_W.ZumenID - 1 and repaint the matching leadMain view.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports C1.Win.C1FlexGrid

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form



    ''' <summary>
    ''' Returns True when the RA sheet for row intNowRow of flexPQDuct matches the sheet for row
    ''' intPQRow, block by block. As side effects it sets SelectRASA and SelectNoti, writes the
    ''' UndoPQ cache files, and leaves flexRA holding the second sheet.
    ''' </summary>
    Private Function PQSheetHantei(ByVal intNowRow As Short, ByVal intPQRow As Short, ByVal intRASA As Short) As Boolean

        Dim intRow As Short
        Dim intCol As Short
        Dim intWkRow As Short = 0

        Dim intBackRow As Short = 0

        Dim intRowF As Short
        Dim typFileFlag As C1.Win.C1FlexGrid.FileFlags
        Dim intPQNo As Short

        Dim strBuf As String
        Dim strFileName As String = ""

        Dim intPQSpline As Short = 0
        Dim strPQEqual As String

        Dim strPath As String = ""
        Dim strStatus As String

        Dim blnNaivou As Boolean = False

        ' 内容の一致チェック


        Me.Cursor = Cursors.WaitCursor

        ' Saved because the build path moves flexSystem2.Row, and the caller's selection is
        ' restored before returning.
        intBackRow = flexSystem2.Row

        'PQより
        ' ************************************************************       PQより
        ' RAシートのグリッド編集
        ' ************************************************************


        intPQNo = CShort(flexPQDuct(intNowRow, 3))

        ' Searches column 9 from row 1 for a whole-cell match of the PQ number. The cell's file
        ' name is read from column 1 of that row.
        intWkRow = flexSystem2.FindRow(CStr(intPQNo), 1, 9, False, True, False)
        ' For a "*局所" row, the sheet data sits on the row just after the matched one.
        If flexPQDuct(intNowRow, 0) = "*局所" Then
            intWkRow = intWkRow + 1
        End If
        strFileName = flexSystem2.Item(intWkRow, 1)

        '② 書き込む数値データを取得する
        If intRASA = 0 Then
            ' intRASA 0 reads the value from column 15, and any other value reads column 18.
            ' SelectRASA is set to 0 in both cases.
            intPQSpline = flexSystem2.Item(intWkRow, 15)
            SelectRASA = 0
            SelectNoti = intPQSpline
        Else
            intPQSpline = flexSystem2.Item(intWkRow, 18)
            SelectRASA = 0
            SelectNoti = intPQSpline
        End If
        ' The cache file is keyed by the column 9 value and intRASA. For example, value 12 with
        ' intRASA 1 gives UndoPQ_12_1.xls.
        strPath = gIni.strWorkFolder & "\UndoPQ_" & flexSystem2.Item(intWkRow, 9) & "_" & intRASA & ".xls"

        If System.IO.File.Exists(strPath) Then
            typFileFlag = C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells
            ' Cuts flexRA down to its header row so no rows from the previous sheet survive the
            ' load.
            flexRA.Rows.Count = 1
            flexRA.LoadGrid(strPath, C1.Win.C1FlexGrid.FileFormatEnum.Excel, typFileFlag)

        Else
            ' flexSystem2.Row is moved to the found row before SetDuctSheet runs. The resulting
            ' flexRA is then saved, so the next call with the same key loads the file instead of
            ' rebuilding.
            flexSystem2.Row = intWkRow

            SetDuctSheet(intPQNo, strFileName)

            ' A failed save is ignored, and the comparison continues with the grid in memory.
            On Error Resume Next
            flexRA.SaveExcel(strPath, "RA", C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells Or C1.Win.C1FlexGrid.FileFlags.VisibleOnly Or C1.Win.C1FlexGrid.FileFlags.IncludeMergedRanges Or C1.Win.C1FlexGrid.FileFlags.NoFreezing)
            On Error GoTo 0

        End If

        ' 後で比較用にコピーをとっておく
        flexRA99.Rows.Count = flexRA.Rows.Count
        flexRA99.Cols.Count = flexRA.Cols.Count
        ' Row 0 and column 0 are not copied. The comparison only reads from row 2 and column 3
        ' onward, so those cells never matter.
        For intRow = 1 To flexRA.Rows.Count - 1
            For intCol = 1 To flexRA.Cols.Count - 1
                flexRA99(intRow, intCol) = flexRA(intRow, intCol)
            Next intCol
        Next intRow
        ' UndoPQ_0 is replaced with the first sheet and UndoPQ_1 with the second, so both sides of
        ' the last comparison are left on disk.
        strPath = gIni.strWorkFolder & "\UndoPQ_0.xls"
        If System.IO.File.Exists(strPath) Then
            System.IO.File.Delete(strPath)
        End If
        On Error Resume Next
        flexRA99.SaveExcel(strPath, "EA", C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells Or C1.Win.C1FlexGrid.FileFlags.VisibleOnly)
        On Error GoTo 0
        ' ************************************************************       PQより


        intPQNo = CShort(flexPQDuct(intPQRow, 3))


        ' Same lookup for the second row. From here on flexRA holds the second sheet, while
        ' flexRA99 keeps the first.
        intWkRow = flexSystem2.FindRow(CStr(intPQNo), 1, 9, False, True, False)
        If flexPQDuct(intPQRow, 0) = "*局所" Then
            intWkRow = intWkRow + 1
        End If
        strFileName = flexSystem2.Item(intWkRow, 1)

        '② 書き込む数値データを取得する
        If intRASA = 0 Then
            intPQSpline = flexSystem2.Item(intWkRow, 15)
            SelectRASA = 0
            SelectNoti = intPQSpline
        Else
            intPQSpline = flexSystem2.Item(intWkRow, 18)
            SelectRASA = 0
            SelectNoti = intPQSpline
        End If
        strPath = gIni.strWorkFolder & "\UndoPQ_" & flexSystem2.Item(intWkRow, 9) & "_" & intRASA & ".xls"
        If System.IO.File.Exists(strPath) Then
            typFileFlag = C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells
            flexRA.Rows.Count = 1
            flexRA.LoadGrid(strPath, C1.Win.C1FlexGrid.FileFormatEnum.Excel, typFileFlag)

        Else
            'ファイルが無かったとき
            flexSystem2.Row = intWkRow

            SetDuctSheet(intPQNo, strFileName)

            On Error Resume Next
            flexRA.SaveExcel(strPath, "RA", C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells Or C1.Win.C1FlexGrid.FileFlags.VisibleOnly Or C1.Win.C1FlexGrid.FileFlags.IncludeMergedRanges Or C1.Win.C1FlexGrid.FileFlags.NoFreezing)
            On Error GoTo 0

        End If
        ' ************************************************************       RAより　　ここまで

        strPath = gIni.strWorkFolder & "\UndoPQ_1.xls"
        If System.IO.File.Exists(strPath) Then
            System.IO.File.Delete(strPath)
        End If
        On Error Resume Next
        flexRA.SaveExcel(strPath, "EA", C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells Or C1.Win.C1FlexGrid.FileFlags.VisibleOnly)
        On Error GoTo 0


        ' まず時点チェック
        intRowF = 0
        ' Sheets with different row or column counts are treated as different without reading any
        ' cell.
        If flexRA99.Rows.Count <> flexRA.Rows.Count Then
            intRowF = 1
        Else
            If flexRA99.Cols.Count <> flexRA.Cols.Count Then
                intRowF = 1
            Else
                ' 行数が同じなので内容のチェックを行う


                strStatus = ""
                ' Walks the sheet block by block. A block starts at a row whose column 1 is
                ' non-blank, and that column 1 text decides which rows of the block are compared.
                For intRow = 2 To flexRA99.Rows.Count - 1
                    If Trim(CStr(flexRA99(intRow, 1))) <> "" Then
                        strStatus = Trim(CStr(flexRA99(intRow, 1)))

                        For intCol = 3 To flexRA99.Cols.Count - 1
                            Select Case strStatus

                                ' For an "R" block starting at row 2, each column from 3 on
                                ' compares row 2 as text, rows 7, 8, 9 and 12 as Single, and row
                                ' 15 as an integer.
                                Case "R"
                                    If Trim(CStr(flexRA99(intRow, intCol))) <> Trim(CStr(flexRA(intRow, intCol))) Then
                                        intRowF = 1
                                        ' The first difference ends the whole comparison, since
                                        ' one mismatch is enough for a False result.
                                        GoTo GOTOHANTEI
                                    End If

                                    If CSngSafty(flexRA99(intRow + 5, intCol)) <> CSngSafty(flexRA(intRow + 5, intCol)) Then
                                        intRowF = 1
                                        GoTo GOTOHANTEI
                                    End If

                                    If CSngSafty(flexRA99(intRow + 6, intCol)) <> CSngSafty(flexRA(intRow + 6, intCol)) Then
                                        intRowF = 1
                                        GoTo GOTOHANTEI
                                    End If

                                    If CSngSafty(flexRA99(intRow + 7, intCol)) <> CSngSafty(flexRA(intRow + 7, intCol)) Then
                                        intRowF = 1
                                        GoTo GOTOHANTEI
                                    End If

                                    If CSngSafty(flexRA99(intRow + 10, intCol)) <> CSngSafty(flexRA(intRow + 10, intCol)) Then
                                        intRowF = 1
                                        GoTo GOTOHANTEI
                                    End If

                                    If CIntSafty(flexRA99(intRow + 13, intCol)) <> CIntSafty(flexRA(intRow + 13, intCol)) Then
                                        intRowF = 1
                                        GoTo GOTOHANTEI
                                    End If

                                    ' Rpの時には下の８行分の１５行分をとばす

                                Case Else
                                    ' Any other block compares its first row as text and the four
                                    ' rows at offsets 4 to 7 as Single.
                                    If Trim(CStr(flexRA99(intRow, intCol))) <> Trim(CStr(flexRA(intRow, intCol))) Then
                                        intRowF = 1
                                        GoTo GOTOHANTEI
                                    End If

                                    If CSngSafty(flexRA99(intRow + 4, intCol)) <> CSngSafty(flexRA(intRow + 4, intCol)) Then
                                        intRowF = 1
                                        GoTo GOTOHANTEI
                                    End If


                                    If CSngSafty(flexRA99(intRow + 5, intCol)) <> CSngSafty(flexRA(intRow + 5, intCol)) Then
                                        intRowF = 1
                                        GoTo GOTOHANTEI
                                    End If

                                    If CSngSafty(flexRA99(intRow + 6, intCol)) <> CSngSafty(flexRA(intRow + 6, intCol)) Then
                                        intRowF = 1
                                        GoTo GOTOHANTEI
                                    End If

                                    If CSngSafty(flexRA99(intRow + 7, intCol)) <> CSngSafty(flexRA(intRow + 7, intCol)) Then
                                        intRowF = 1
                                        GoTo GOTOHANTEI
                                    End If

                            End Select

                        Next intCol


                        Select Case strStatus

                            Case "R"

                                ' Together with the Next step, this moves past the whole block. An
                                ' "R" block spans 15 rows, so a block at row 2 is followed by one
                                ' at row 17. Other blocks span 13 rows, so row 2 is followed by
                                ' row 15.
                                intRow = intRow + 15 - 1

                            Case Else

                                intRow = intRow + 13 - 1

                        End Select


                    End If
                Next intRow
            End If
        End If

' intRowF stays 0 only if the counts matched and no compared cell differed.
GOTOHANTEI:
        ' BackUpシートと比較する

        If intRowF = 0 Then
            PQSheetHantei = True
        Else
            PQSheetHantei = False
        End If

        Me.Cursor = Cursors.Default

        ' Restores the selection that was moved to the found rows during the builds.
        flexSystem2.Row = intBackRow

        Return PQSheetHantei


    End Function


    ''' <summary>
    ''' Only declares locals and assigns no result, so every call returns False.
    ''' </summary>
    Private Function PQSheetHantei_Old(ByVal intNowRow As Short, ByVal intPQRow As Short, ByVal intRASA As Short) As Boolean

        Dim intRow As Short
        Dim intCol As Short
        Dim intWkRow As Short = 0

        Dim intBackRow As Short = 0

        Dim intRowF As Short
        Dim typFileFlag As C1.Win.C1FlexGrid.FileFlags
        Dim intPQNo As Short

        Dim strBuf As String
        Dim strFileName As String = ""

        Dim intPQSpline As Short = 0
        Dim strPQEqual As String

        Dim strPath As String = ""
        Dim strStatus As String

        Dim blnNaivou As Boolean = False

        ' 内容の一致チェック
    End Function


    Private Sub cmdScale_S_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdScale_S.Click

        ' L_W.ZumenID is one-based, while gintScale_S and leadMain are indexed from zero.
        Dim intZumenID As Short = L_W.ZumenID - 1
        Dim strBuf As String

        If frmScale_S.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            gintScale_S(intZumenID) = frmScale_S.minScale_S


            ' The scale is shown in full-width digits, except that 1.5 is shown as its plain
            ' half-width text.
            strBuf = StrConv(CStr(gintScale_S(intZumenID)), VbStrConv.Wide, 0)
            If gintScale_S(intZumenID) = 1.5 Then
                strBuf = gintScale_S(intZumenID)
            End If


            cmdScale_S.Text = "シンボルサイズ変更（現在：" & strBuf & " 倍）"
        End If
        ' The dialog is disposed whether or not the user confirmed it.
        frmScale_S.Dispose()

    End Sub

    Private Sub stbMainCmdKaizyo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles stbMainCmdKaizyo.Click
        ' Runs the same code as the paste-release menu item.
        MenuPaste_Kaizyo.PerformClick()
    End Sub

    Private Sub cmdRoomSyousai_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRoomSyousai.Click
        Dim intZumenID As Short
        Dim intSelect As Short = 0

        intZumenID = L_W.ZumenID - 1

        'モード解除
        ChangeMode(intSelect)

        '全図面の再描画
        leadMain(intZumenID).ForceRepaint()


        ' A count of 1 means flexSystem holds only its header row, so there is no unit to show.
        If flexSystem.Rows.Count = 1 Then

            MsgBox("本体が1つもありません。", MsgBoxStyle.Information, "詳細表示")
            Exit Sub
        End If


        frmRoomSyousai.ShowDialog()

        '******************************************
        ' ===========================================
        ' DUCT部の描画
        ' ===========================================
        If frmRoomSyousai.mintZyouhou = 1 Then
            ' The unit chosen there is selected: its information window opens as 情報表示 opens it (the dialog of its kind, shown active).
            Call MenuProperty_Click(MenuProperty, New System.EventArgs())
        End If

        '******************************************
        frmRoomSyousai.Dispose()

        '並び替え　次のSUB　Hontai_Sort 
        Hontai_Sort(flexSystem)

    End Sub
    ''' <summary>
    ''' Copies a unit's area number and apply category onto its terminal parts in flexBuzai. A part
    ''' is updated only if it belongs to unit intHontID, has one of the listed equipment codes, and
    ''' has a live point in flexPoint.
    ''' </summary>
    Private Sub SetApplyKbn_Tanmatu(ByVal intHontID As Short, ByRef intApplyKbn_Hon As Short, ByVal intAreaNo_Hon As Short)
        ' 機器コード"A":床吸込
        ' 機器コード"H":床吹出
        ' 機器コード"G":天井吸込
        ' 機器コード"E":天井吹出
        ' 機器コード"F":天井高吹出
        ' 機器コード"X":汚染吸込
        ' 機器コード"Y":汚染吹出
        ' 機器コード"h":ワークトップコンセント
        ' 機器コード"a":ベンチレーション


        Dim i As Short
        Dim intBuzaiHonNo As Short = 0
        Dim intAreaNoJ As Short
        Dim intApplyKbnJ As Short
        Dim intWkRowP As Short = 0
        Dim intRowH As Short = 0
        Dim strKikiKind As String


        ' An apply category of 0 becomes 51. Because the parameter is ByRef, the caller also sees
        ' 51.
        If intApplyKbn_Hon = 0 Then intApplyKbn_Hon = 51


        '同じ部材に同じ設定があるかもしれないので・・・
        '備品の中で同じ部材番号の位置を調べる
        For i = 1 To flexBuzai.Rows.Count - 1

            ' Column 1 of flexBuzai holds the owning unit's ID, and column 2 holds the part number
            ' that is looked up in column 0 of flexPoint.
            If flexBuzai(i, 1) = intHontID Then


                strKikiKind = flexBuzai(i, 4).ToString
                Select Case strKikiKind
                    Case "A", "H", "G", "E", "F", "X", "Y", "h", "a"
                        intBuzaiHonNo = flexBuzai(i, 2)

                        intRowH = flexPoint.FindRow(CStr(intBuzaiHonNo), 1, 0, False, True, False)        '機器のRowを探す
                        ' A part with no row in flexPoint is skipped.
                        If intRowH = -1 Then Continue For
                        If flexPoint(intRowH, 2) = "Z" Or flexPoint(intRowH, 7) = "9999" Then
                            ' □タイプではない場合           ' 又 消してある場合は
                            Continue For
                        End If


                        intAreaNoJ = flexBuzai(i, 24)
                        intApplyKbnJ = flexBuzai(i, 25)

                        ' Columns 24 and 25 are rewritten only when either value differs from the
                        ' unit's values.
                        If intAreaNo_Hon <> intAreaNoJ Or intApplyKbn_Hon <> intApplyKbnJ Then
                            flexBuzai(i, 24) = intAreaNo_Hon
                            flexBuzai(i, 25) = intApplyKbn_Hon
                        End If

                    Case Else

                End Select
            End If

        Next i

    End Sub

    Private Sub KigouRatioUpDown_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles KigouRatioUpDown.LostFocus

        Dim strBuf As String
        Dim intZumenID As Short


        strBuf = KigouRatioUpDown.Value
        ' Only a value that converts to 0 is corrected here. Any nonzero value leaves
        ' gsngKigouRatio unchanged.
        If CIntSafty(strBuf) = 0 Then
            ' Resetting to 100 makes the ratio 100 / 100 = 1.0.
            KigouRatioUpDown.Value = 100
            gsngKigouRatio = KigouRatioUpDown.Value / 100

            ' The current drawing is repainted only while KigouDisp.SW is 1.
            If KigouDisp.SW = 1 Then
                intZumenID = L_W.ZumenID - 1
                leadMain(intZumenID).ForceRepaint()     '再表示
            End If

        End If

    End Sub

End Class
