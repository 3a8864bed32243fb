' Lays out an equipment list in the spreadsheet held in xlsSheet, one item per Kiki_Print call,
' with two frame routines for the printer graphics target. Kiki_Print takes an index into D_C1. It
' keeps its place in shared counters: gintLineCnt for the line on the page, gintXls_P for the
' page's row offset, and gintPage_Cnt for pages. Where each row lands therefore depends on the
' order of calls. A zero line count triggers the header, and each item is copied into work
' records, bordered and handed to Kiki_E_Print. The last index prints totals and the frame and
' releases the sheet.
Option Strict Off
Option Explicit On


Imports Microsoft.VisualBasic.DateAndTime
Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports System.Drawing
Partial Module basPrint
    '機器表関連のデータ

    Public Function Kiki_Print(ByRef intCnt As Short) As Boolean

        ' Any runtime error jumps to the handler at the end, which may reset the line count and
        ' retry the failing statement.
        On Error GoTo ERROR_Renamed

        ' A pending back flag steps the index back one item, never below 0, and is then cleared.
        ' Because intCnt is ByRef, the caller's index moves too, so 7 becomes 6 and that item is
        ' processed again.
        If gintData_Back = 1 Then
            If intCnt > 0 Then
                intCnt = intCnt - 1
            End If
            gintData_Back = 0
        End If

        If gintLineCnt = 0 Then
            Call Header_Print(intCnt)
            gintLineCnt = 5
        End If

        Dim target As Object
        Dim strRange As String
        Dim sKeisiki As String
        Dim intRtn As Short
        Dim code As String
        Dim intChk As Short

        '//////////////////////////////////////////
        Call Chg_Page(1)

        Call D_init(10)


        '無見積のデータはのぞく
        intRtn = 0
        ' Items that return 1 here have no estimate; no row or page-break step runs for them,
        ' and the total is printed only when the item is the last one.
        intRtn = GetNoEstimate(D_C1(intCnt).Hinban)
        If intRtn = 1 Then
            ' With UBound(D_C1, 1) = 20, indices below 19 leave here with nothing printed, while
            ' 19 and 20 jump straight to the totals.
            If intCnt < UBound(D_C1, 1) - 1 Then Exit Function
            GoTo Kiki_Print_Total
        End If


        '////////////////////////////////////////////
        '//作業領域にデータを転送する
        '
        Call Kiki_Wk_Set(intCnt)
        ' For group 20, the section label is overwritten after Kiki_Wk_Set has filled the work
        ' record, so this must follow that call.
        If mintNowGroup = 20 Then P_D.KyokusyoPrn = "空調" '空調機器の明細
        ' Prices are normalized on the work copies only after they are filled: the main item by
        ' its index and the option lines by gintOPTCnt.
        Call NormalizeP_D_Price(intCnt)
        Call NormalizeP_D2_Prices(gintOPTCnt)


        '//品番が無かったらブレイク '' VOL.1

        Select Case Trim(P_D.Hinban)
            ' A blank part number draws no row and prints nothing, so control falls through to the
            ' totals and page-break checks.
            Case ""

            Case Else

                ' Duct parts are skipped without a row while mintOldData is 1.
                If Trim(D_C1(intCnt).keisiki) = "ダクト用部材" And mintOldData = 1 Then
Next_LOOP:
                ElseIf D_C1(intCnt).RoomID >= 400 And D_C1(intCnt).RoomID < 500 And gintOPTCnt = 0 Then
                    Debug.Print(CStr(D_C1(intCnt).RoomID))
                Else
                    '//データセット

                    ' 15/12/07 START
                    If gintPrnSw = 2 Then  'エクセルの場合
                        If gintLineCnt = 5 Then
                        Else
                            gintLineCnt = gintLineCnt + 1
                            gXls_Row = gintLineCnt + gintXls_P
                            strRange = "A" & Trim(Str(gXls_Row)) & ":J" & Trim(Str(gXls_Row))
                            ' The whole row from A to J gets one border edge of line style 1.
                            target = xlsSheet.range(strRange)

                            With target.borders(CShort(3))
                                .LineStyle = CShort(1)
                            End With


                            ' Columns A–B and G–J are bordered from start row gintXls_S down to
                            ' the current row. The full span is rewritten on every row, so the
                            ' lines keep reaching the newest row.
                            strRange = "A" & Trim(Str(gintXls_S)) & ":B" & Trim(Str(gXls_Row))
                            target = xlsSheet.range(strRange)

                            With target.borders(CShort(1))
                                .LineStyle = CShort(1)
                            End With

                            strRange = "G" & Trim(Str(gintXls_S)) & ":J" & Trim(Str(gXls_Row))
                            target = xlsSheet.range(strRange)

                            With target.borders(CShort(1))
                                .LineStyle = CShort(1)
                            End With

                            ' Column J alone gets a further border edge over the same span.
                            strRange = "J" & Trim(Str(gintXls_S)) & ":J" & Trim(Str(gXls_Row))
                            target = xlsSheet.range(strRange)
                            With target.borders(CShort(2))
                                .LineStyle = CShort(1)
                            End With

                        End If
                    Else   '印刷の場合
                        ' This print branch sets the same sheet borders as the Excel branch;
                        ' gintPrnSw only selects which copy runs.
                        If gintLineCnt = 5 Then
                        Else
                            gintLineCnt = gintLineCnt + 1


                            gXls_Row = gintLineCnt + gintXls_P
                            strRange = "A" & Trim(Str(gXls_Row)) & ":J" & Trim(Str(gXls_Row))
                            target = xlsSheet.range(strRange)

                            With target.borders(CShort(3))
                                .LineStyle = CShort(1)
                            End With


                            strRange = "A" & Trim(Str(gintXls_S)) & ":B" & Trim(Str(gXls_Row))
                            target = xlsSheet.range(strRange)

                            With target.borders(CShort(1))
                                .LineStyle = CShort(1)
                            End With

                            strRange = "G" & Trim(Str(gintXls_S)) & ":J" & Trim(Str(gXls_Row))
                            target = xlsSheet.range(strRange)

                            With target.borders(CShort(1))
                                .LineStyle = CShort(1)
                            End With

                            strRange = "J" & Trim(Str(gintXls_S)) & ":J" & Trim(Str(gXls_Row))
                            target = xlsSheet.range(strRange)
                            With target.borders(CShort(2))
                                .LineStyle = CShort(1)
                            End With

                        End If

                    End If

                    ' 15/12/07 END

                    ' 機器行を増加
                    If intCnt >= 68 Then
                        Debug.Print(CStr(gXls_Row))
                    End If


' Kiki_E_Print writes the row contents after the borders are set. A False result ends this call
' with True, which skips the totals and the page-break logic.
REISETU:
                    ' 外部呼び出し
                    If Kiki_E_Print(intCnt) = False Then
                        Kiki_Print = True
                        Exit Function
                    End If
                End If
        End Select


Kiki_Print_Total:
        '//合計行印刷
        If intCnt >= UBound(D_C1, 1) - 1 Then
            ' Once the last index is reached, totals are written first and then the frame.
            ' xlsSheet is released in both modes, so any later write needs it set again.
            Call Kei_Print(0, intCnt)
            Call Waku_Print(intCnt)
            If gintPrnSw = 2 Then       'エクセルの場合
                'UPGRADE_NOTE: オブジェクト xlsSheet をガベージ コレクションが行えるように null に設定しました。
                xlsSheet = Nothing
            Else                        '印刷の場合
                'UPGRADE_NOTE: オブジェクト xlsSheet をガベージ コレクションが行えるように null に設定しました。
                xlsSheet = Nothing
            End If
            GoTo Kiki_Print_Exit
        End If

        ' Errors raised while testing for a page break are ignored.
        On Error Resume Next

        '//改ベージ印刷
        '
        If gintLineCnt >= gintLineMax - 5 Then
            If gintPrnSw = 2 Then
            Else
                intChk = 2
            End If
        End If    '2会社表の改頁
        On Error GoTo 0

        If intChk > 0 Then
            If intChk = 1 Then
                Call Kei_Print(0, intCnt)
                gintPage_Cnt = 0
                gintXls_P = 0
            ElseIf intChk = 2 Then

                If gintPrnSw = 2 Then
                    gintPage_Cnt = gintPage_Cnt + 1
                    gintXls_P = gintXls_P + gintLineCnt
                Else
                    gintPage_Cnt = gintPage_Cnt + 1
                    gintXls_P = gintXls_P + gintLineCnt
                End If

            End If    '枠印刷
            ' The frame is drawn for every flagged break. A mode-2 break then skips the data reset
            ' and the title reprint.
            Call Waku_Print(intCnt)
            If intChk = 2 Then
            Else
                Call Data_Init(2) 'データ項目の初期化
                '//タイトル部印刷
                If Chg_Page(1) = False Then
                    Kiki_Print = True
                    Exit Function
                End If
            End If
        End If

        '2002/08/02　↑機器の画像の添付処理追加
        If L_W.SankouOutLocal = 1 Then
            ' While the local reference flag is 1, the sheet's left header is given a picture from
            ' the configured picture folder. "&G" is the Excel header code that places that
            ' picture.
            With xlsSheet.PageSetup
                .LeftHeaderPicture.Filename =
                    gIni.strPictFolder & "\reference_materials1.png"
                .LeftHeader = "&G"
            End With
        End If
Kiki_Print_Exit:
        '// 終了処理
        On Error GoTo 0

        Exit Function
ERROR_Renamed:

        ' Error 9 (subscript out of range) resets the line count to 5 and retries the failing
        ' statement. The retry is skipped when the count is already 5, so the handler cannot loop
        ' at that value.
        If gintPrnSw = 2 And Err.Number = 9 And gintLineCnt <> 5 Then
            gintLineCnt = 5
            Resume
        End If
        If Err.Number = 9 And gintLineCnt <> 5 Then
            'COMエラー
            gintLineCnt = 5
            Resume
        End If
        ' Other errors go to ErrMsg, and a True answer continues at the next statement. Otherwise
        ' the function returns its default of False.
        If ErrMsg(Err.Number, "Kiki_Print") = True Then
            Resume Next
        End If

    End Function

    ''' <summary>
    ''' Returns the sheet title by group: 20 gives the air-conditioning title and any other value
    ''' the ventilation title. It leaves gstrXls_END at "U", the last value written.
    ''' </summary>
    Private Function SetSheetName(ByRef intCnt As Short) As String


        gstrXls_END = "A"

        If mintNowGroup = 20 Then ''//空調機器  ' VOL.Plus4
            SetSheetName = "空調機器"
        Else
            SetSheetName = "換気送風設備機器"
        End If


        gstrXls_END = "U"

        gstrXls_END = "U"

    End Function


    ''' <summary>
    ''' Receives a mode flag, five column X positions and top and bottom Y positions, all by
    ''' reference.
    ''' </summary>
    Public Sub Waku_Print_Hyosi(ByRef intMode As Short,
        ByRef sngPX1 As Single, ByRef sngPX2 As Single,
        ByRef sngPX3 As Single, ByRef sngPX4 As Single, ByRef sngPX5 As Single,
       ByRef sngPY_T As Single, ByRef sngPY_B As Single)
        On Error GoTo ERROR_Renamed

        Dim sngYOBI_MenX As Single 'VOL.1
        Dim sngYOBI_MenY As Single 'VOL.1

        'VOL.1
        sngYOBI_MenX = 2.1 'VOL.1
        sngYOBI_MenY = 2.1 'VOL.1
        Dim sngWID As Single
        Dim syobiYOKO As Single '2行目の横
        Dim syobi2_YOKO As Single '2行目の横

        ' A black pen is created and disposed before the routine returns.
        Dim Pen As New System.Drawing.Pen(System.Drawing.Color.Black)

        Pen.Dispose()
        Exit Sub

        Pen.Width = 0.3
        gobjTarget.Graphics.DrawLine(Pen, sngPX1 - sngYOBI_MenY, sngPY_T - sngYOBI_MenX, sngPX5, sngPY_T - sngYOBI_MenX)
        gobjTarget.Graphics.DrawLine(Pen, sngPX5, sngPY_T - sngYOBI_MenX, sngPX5, sngPY_B + sngYOBI_MenX)
        gobjTarget.Graphics.DrawLine(Pen, sngPX5, sngPY_B + sngYOBI_MenX, sngPX1 - sngYOBI_MenY, sngPY_B + sngYOBI_MenX)
        gobjTarget.Graphics.DrawLine(Pen, sngPX1 - sngYOBI_MenY, sngPY_B + sngYOBI_MenX, sngPX1 - sngYOBI_MenY, sngPY_T - sngYOBI_MenX)
        Pen.Width = 0.3
        gobjTarget.Graphics.DrawLine(Pen, sngPX2, sngPY_T - sngYOBI_MenX, sngPX2, sngPY_B + sngYOBI_MenX)

        gobjTarget.Graphics.DrawLine(Pen, sngPX3, sngPY_T - sngYOBI_MenX, sngPX3, sngPY_B + sngYOBI_MenX)

        gobjTarget.Graphics.DrawLine(Pen, sngPX4, sngPY_T - sngYOBI_MenX, sngPX4, sngPY_B + sngYOBI_MenX)


        gobjTarget.Graphics.DrawLine(Pen, sngPX1 - sngYOBI_MenY, sngPY_T + sngYOBI_MenX * 3, sngPX5, sngPY_T + sngYOBI_MenX * 3)

        If intMode = 0 Then

            syobiYOKO = sngPY_T - sngYOBI_MenY * 18 * 2
            syobi2_YOKO = sngPY_T - sngYOBI_MenY * 12 * 2

            sngWID = syobi2_YOKO + (sngYOBI_MenX * 3)


            syobiYOKO = syobiYOKO + 6
            syobi2_YOKO = syobi2_YOKO + 2
            sngWID = sngWID + 6

            sngPX4 = sngPX4 + 2

            Pen.Width = 0.3
            gobjTarget.Graphics.DrawRectangle(Pen, sngPX4, syobiYOKO, sngPX5 - sngPX4, syobi2_YOKO - syobiYOKO)

            Pen.Width = 0.3
            gobjTarget.Graphics.DrawLine(Pen, sngPX4 + ((sngPX5 - sngPX4) / 3), sngWID, sngPX4 + ((sngPX5 - sngPX4) / 3), syobi2_YOKO)
            gobjTarget.Graphics.DrawLine(Pen, sngPX4 + ((sngPX5 - sngPX4) / 3) * 2, syobiYOKO, sngPX4 + ((sngPX5 - sngPX4) / 3) * 2, syobi2_YOKO)

            gobjTarget.Graphics.DrawLine(Pen, sngPX4, sngWID, sngPX5, sngWID)


            Call Chg_Font(10)
            Dim strWork As String
            strWork = " 　　　検　印　　　 "
            gXls_Col = 99

            Call PrintData(sngPX4 + 1, syobiYOKO + sngYOBI_MenY, strWork)

            gXls_Col = 99

            strWork = " 担　当 "

            Call PrintData(sngPX4 + ((sngPX5 - sngPX4) / 3) * 2 + 2, syobiYOKO + sngYOBI_MenY, strWork)

        End If


        Exit Sub

' Errors are passed to ErrMsg, and a True answer resumes at the next statement.
ERROR_Renamed:
        If ErrMsg(Err.Number, "Waku_Print_Hyosi") = True Then
            Resume Next
        End If

    End Sub

    ''' <summary>
    ''' Takes the item index by reference, in the same form Kiki_Print uses when it calls this
    ''' routine at totals and page breaks.
    ''' </summary>
    Public Sub Waku_Print(ByRef intCnt As Short)

        On Error GoTo ERROR_Renamed

        Dim sngYOBI_MenX As Single

        Dim sngYOBI_MenY As Single

        sngYOBI_MenX = 1.5

        sngYOBI_MenY = 1.5

        '枠の４辺

        '枠の縦線

        Dim Pen As New System.Drawing.Pen(System.Drawing.Color.Black)

        Pen.Dispose()
        Exit Sub

        Pen.Width = 0.3

        gobjTarget.Graphics.DrawLine(Pen, Pz.X(0) - sngYOBI_MenY, Pz.Y(gintTop_Line) - sngYOBI_MenX, Pz.X(14), Pz.Y(gintTop_Line) - sngYOBI_MenX)

        gobjTarget.Graphics.DrawLine(Pen, Pz.X(14), Pz.Y(gintTop_Line) - sngYOBI_MenX, Pz.X(14), Pz.Y(gintLineCnt) + sngYOBI_MenX)

        gobjTarget.Graphics.DrawLine(Pen, Pz.X(14), Pz.Y(gintLineCnt) + sngYOBI_MenX, Pz.X(0) - sngYOBI_MenY, Pz.Y(gintLineCnt) + sngYOBI_MenX)

        gobjTarget.Graphics.DrawLine(Pen, Pz.X(0) - sngYOBI_MenY, Pz.Y(gintLineCnt) + sngYOBI_MenX, Pz.X(0) - sngYOBI_MenY, Pz.Y(gintTop_Line) - sngYOBI_MenX)


        Pen.Width = 0.3

        gobjTarget.Graphics.DrawLine(Pen, Pz.X(1), Pz.Y(gintTop_Line) - sngYOBI_MenX, Pz.X(1), Pz.Y(gintLineCnt) + sngYOBI_MenX)

        gobjTarget.Graphics.DrawLine(Pen, Pz.X(2), Pz.Y(gintTop_Line) - sngYOBI_MenX, Pz.X(2), Pz.Y(gintLineCnt) + sngYOBI_MenX)

        gobjTarget.Graphics.DrawLine(Pen, Pz.X(3), Pz.Y(gintTop_Line) - sngYOBI_MenX, Pz.X(3), Pz.Y(gintLineCnt) + sngYOBI_MenX)

        gobjTarget.Graphics.DrawLine(Pen, Pz.X(4), Pz.Y(gintTop_Line) - sngYOBI_MenX, Pz.X(4), Pz.Y(gintLineCnt) + sngYOBI_MenX)

        gobjTarget.Graphics.DrawLine(Pen, Pz.X(5), Pz.Y(gintTop_Line) - sngYOBI_MenX, Pz.X(5), Pz.Y(gintLineCnt) + sngYOBI_MenX)


        Exit Sub

' Errors are reported through ErrMsg, and a True result resumes at the following statement.
ERROR_Renamed:

        If ErrMsg(Err.Number, "Waku_Print") = True Then
            Resume Next
        End If

    End Sub

End Module
