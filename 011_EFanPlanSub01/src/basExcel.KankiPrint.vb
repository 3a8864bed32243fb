' Prints the ventilation calculation document and can then write a small export file. When
' L_W.PlanNo is below 50, it prints a cover with KankiCalcPrintNew, then a PQ sheet for continuous
' ventilation if any selected row needs one. Otherwise it counts PQ pages per LocalSW in tblPQDuct
' and prints a duct cover. It then runs KankiCalcPrintDuct2 twice, steered by mintPQLocalSw and
' mintPQPageNo, with local pages printed between the two passes. The result is only ever set to
' True.
Option Strict Off
Option Explicit On
Partial Module basExcel

    'Excel オートメーション オブジェクト

    Public Function Kanki_Print(ByRef intSw As Short) As Boolean

        Dim intCalc2 As Short
        Dim intCalcCnt As Short
        Dim i As Short
        Dim intKikiFlg_N As Integer
        Dim sngNega_A As Short

        Dim crtNo As Short
        Dim fp As System.IO.StreamWriter
        Dim intErr As Integer

        '' 換気風量計算書
        On Error GoTo ErrRtnKanki

        Kanki_Print = True

        Call basMathMethod.SetMathMethod()

        ' Cleared so the value written to the export file comes only from this run's print calls.
        mintKankiSyu_No = 0

        gintDuctPQ_S2030 = 0
        gintDuctLen_S = 0

        '2017年改正対応
        If L_W.PlanNo < 50 Then

            With frmMain

                .lblProcess.Text = "換気計算書 表紙 出力中"
                .fraMess.BringToFront()
                System.Windows.Forms.Application.DoEvents()

                .Cursor = System.Windows.Forms.Cursors.WaitCursor

                Call KankiCalcPrintNew(intSw, crtNo)

                xlsSheet = Nothing

                ' Counts rows from row 3 onward that need a PQ sheet. Flags 3, 4, 14, 15 and 41
                ' always count, and 1, 2 and 21 to 24 never do. Any other flag counts when DuctSw
                ' is 1 or 101, or when isDuctPQ_S returns 1 for the flag looked up from the
                ' product code. For example, a row with flag 7 and DuctSw 101 counts.
                intCalcCnt = 0
                For i = 3 To .flexSelect.Rows.Count - 1
                    intCalc2 = CIntSafty(.flexSelect(i, SelectTextMatrixIndex.gcintSelectIdx_KikiFlg))

                    Select Case intCalc2
                        Case 1, 2, 21, 22, 23, 24

                        Case 3, 4, 14, 15
                            intCalcCnt = intCalcCnt + 1

                        Case 41
                            intCalcCnt = intCalcCnt + 1

                        Case Else
                            If CLngSafty(.flexSelect(i, SelectTextMatrixIndex.gcintSelectIdx_DuctSw)) = 1 Or CLngSafty(.flexSelect(i, SelectTextMatrixIndex.gcintSelectIdx_DuctSw)) = 101 Then
                                intCalcCnt = intCalcCnt + 1
                            Else
                                intKikiFlg_N = GetKikiFlg_N(CStr(.flexSelect(i, SelectTextMatrixIndex.gcintSelectIdx_Hinban)))
                                sngNega_A = 0
                                If isDuctPQ_S(intKikiFlg_N, sngNega_A) = 1 Then
                                    intCalcCnt = intCalcCnt + 1
                                End If
                            End If
                    End Select

                Next
                ' A zero PQ_24h suppresses the PQ sheet even when rows qualify.
                If KankiSitei_D.PQ_24h = 0 Then
                ElseIf intCalcCnt > 0 Then

                    .lblProcess.Text = "PQ計算書（常時換気）出力中"
                    .fraMess.BringToFront()
                    System.Windows.Forms.Application.DoEvents()

                    .Cursor = System.Windows.Forms.Cursors.WaitCursor

                    Call PrintPQPipe(.picPQ_0, .flexSelect, crtNo, 0)

                End If

            End With

        Else

            ' Only rows with OutPage above zero are counted, split by LocalSW. Rows with any other
            ' LocalSW value are not counted.
            mintPQPageAll_0 = 0
            mintPQPageAll_1 = 0
            gcmd.CommandText = "SELECT * FROM tblPQDuct WHERE OutPage>0 ORDER BY RecNo"
            gdbRD = gcmd.ExecuteReader

            If gdbRD.HasRows = False Then
            Else
                Do While gdbRD.Read()

                    Select Case CIntSafty(gdbRD("LocalSW").ToString)
                        Case 0
                            mintPQPageAll_0 = mintPQPageAll_0 + 1
                        Case 1
                            mintPQPageAll_1 = mintPQPageAll_1 + 1
                    End Select

                Loop
            End If
            gdbRD.Close()


            With frmMain

                .lblProcess.Text = "換気計算書 表紙 出力中"
                .fraMess.BringToFront()
                System.Windows.Forms.Application.DoEvents()

                .Cursor = System.Windows.Forms.Cursors.WaitCursor

                Call KankiCalcPrintDuct1New(intSw, crtNo)
                xlsSheet = Nothing


                ' The first pass prints LocalSW 0 pages numbered from zero. The second pass prints
                ' LocalSW 1 pages, numbered from mintLocalPQPageNo as read after
                ' KankiCalcPrintLocal has run.
                mintPQLocalSw = 0
                mintPQPageNo = 0

                Call KankiCalcPrintDuct2(intSw, crtNo)

                ' When gintPQ_NG is 1, the local pages, the second pass and the export are all
                ' skipped.
                If gintPQ_NG = 1 Then
                    Exit Function
                End If

                Call KankiCalcPrintLocal(intSw, crtNo)

                mintPQLocalSw = 1
                mintPQPageNo = mintLocalPQPageNo

                Call KankiCalcPrintDuct2(intSw, crtNo)

                xlsSheet = Nothing

            End With

        End If

        ' The export runs only in eco mode for a full print, and not in customer or sales mode.
        If gIni.intEcoMode <> 1 Then GoTo EcoChk2
        If L_W.AllPrintSw <> 2 Then GoTo EcoChk2  '一部出力の場合はエクスポートはしない

        If gIni.intCustomer = 1 Then GoTo EcoChk2
        If gIni.intEigyou = 1 Then GoTo EcoChk2

        'エコエクスポート

        Dim strEkFile As String
        strEkFile = ""

        Dim strKen As String
        strKen = ""
        intErr = 0
        Dim strSaveText As String
        strSaveText = ""
        Dim intCSV_UTF8 As Short
        intCSV_UTF8 = 0

        ' Only the first row of tblBukken3 is read. With no rows, the file is written as Shift_JIS
        ' with the sys_ prefix.
        gcmd.CommandText = "select * from tblBukken3"
        gdbRD = gcmd.ExecuteReader

        If gdbRD.HasRows = False Then
            intCSV_UTF8 = 0
        Else
            Do While gdbRD.Read()
                intCSV_UTF8 = CIntSafty(gdbRD("CSV_UTF8"))
                Exit Do
            Loop
        End If

        gdbRD.Close()


        mintEcoOut = 1

        ' The target subfolder is named from the first four bytes of KanriNo.
        strKen = AnsiLeftB(L_W.KanriNo, 4)
        Select Case intCSV_UTF8
            Case 0
                strEkFile = gMesc.strEcoOut & "\" & strKen & "\" & _
                            "sys_" & Trim(L_W.KanriNo) & ".csv"

            Case 1

                strEkFile = gMesc.strEcoOut & "\" & strKen & "\" & _
                "sys2_" & Trim(L_W.KanriNo) & ".csv"

        End Select

        ' Errors are trapped inline here, so a failure to create the temporary file only turns the
        ' export off instead of reaching ErrRtnKanki.
        On Error Resume Next

        Select Case intCSV_UTF8
            Case 0
                fp = New System.IO.StreamWriter(gIni.strWorkFolder & "\EXPORT.TMP", False, System.Text.Encoding.GetEncoding("Shift_JIS"))
            Case 1
                fp = New System.IO.StreamWriter(gIni.strWorkFolder & "\EXPORT.TMP", False, New System.Text.UTF8Encoding(False))
        End Select

        intErr = Err.Number

        On Error GoTo 0
        If intErr <> 0 Then
            mintEcoOut = 0
        End If

        If mintEcoOut = 1 Then

            ' Zero becomes 4 and then 9 at the next check, so 0 and 4 are both written as 9. Other
            ' values are written unchanged.
            If mintKankiSyu_No = 0 Then
                mintKankiSyu_No = 4
            End If

            If mintKankiSyu_No = 4 Then
                mintKankiSyu_No = 9
            End If
            strSaveText = CStr(mintKankiSyu_No)

            fp.WriteLine(strSaveText)

            fp.Close()

            ' The file is written to the work folder first, then copied over any existing target,
            ' and the temporary file is deleted.
            My.Computer.FileSystem.CopyFile(gIni.strWorkFolder & "\EXPORT.TMP", strEkFile, True)

            My.Computer.FileSystem.DeleteFile(gIni.strWorkFolder & "\EXPORT.TMP")
        End If

EcoChk2:
        On Error GoTo 0

        Exit Function

ErrRtnKanki:
        ' This error code is resumed without a message. Any other code goes to ErrMsg, and
        ' execution resumes at the next statement whatever ErrMsg returns.
        If Err.Number = -2147417851 Then
            '2020/10/20 ｲﾝﾃﾞｯｸｽが無効ですｴﾗｰ回避
            Resume Next
        ElseIf ErrMsg(Err.Number, "Kanki_Print") Then
            Resume Next
        End If
        Resume Next

    End Function
End Module
