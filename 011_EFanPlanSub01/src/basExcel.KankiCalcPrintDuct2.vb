' Walks the data rows of the main system grid and, for rows that pass filters on the PQ category,
' the Hz column, the ZiaTen flag and the KankiSitei_D switches, passes each duct symbol to the
' duct calculation display and then to KankiCalcPrintDuct3 for output. When both the RA and SA
' buttons are enabled, the SA handler is fired and the same row is output again for the supply
' side. The global gintPQ_NG flag is checked after each output call and is also set here when the
' product master lists airflow on a side whose button is disabled; either case ends the sub at
' once.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports C1.Win.C1FlexGrid
Partial Module basExcel

	'****************************************
	'* ダクト計算データの出力
	'*   引数
	'*       intSw   0=プレ計算, 1=Ver 7.0 ファン引込み時
	'*       intHz     0=全て, 1=HZ別
	'****************************************
	Public Sub KankiCalcPrintDuct2(ByRef intSw As Short, ByRef intHz As Short)
		
		Dim bytDiameter(3) As Short
		Dim ii As Short
		Dim bytMasterID As Short
		Dim intcntDuctExcelRow As Short
		Dim sngSumRAAreaDuct As Single
		Dim sngSumSAAreaDuct As Single
		Dim intCnt As Short
		
		Dim Buf As String
		Dim ZiaTen As Short
		
		Dim intPQLocal As Short
		Dim intPQ_24h As Short
		
		Dim j As Short
		Dim pro As String
		Dim k As Object
		
		Dim i As Short
		
		Dim sngRA As Single
		Dim sngSA As Single
		
		intCnt = 0
		
		' ダクトシートの最終行数
		Dim intRowEnd As Short
		' Row 0 is the header, so the loop runs from 1 to the last index; a grid with only the
		' header gives 0 and the loop body never runs.
		intRowEnd = frmMain.flexSystem2.Rows.Count - 1


		For ii = 1 To intRowEnd

            System.Diagnostics.Debug.Print(frmMain.flexSystem2.Item(ii, 2))

            ' ZiaTen is worked out once per row and used by both the skip chain and the
            ' circulation case below.
            ZiaTen = basKikiFlg_N.IsZiaTen(GetKikiFlg_N(frmMain.flexSystem2.Item(ii, HontaiIndex.ProductNo)))

            ' The empty branches only skip the row. The PAC branch has no switch condition, so a
            ' row whose Hz column is 2 is caught by that branch at the latest and is never output,
            ' whatever PQ_Local or ZiaTen hold.
            If (frmMain.flexSystem2.Item(ii, HontaiIndex.PQ_DanDo) = "局所" Or frmMain.flexSystem2.Item(ii, HontaiIndex.Hz) = 2) And basSetData.KankiSitei_D.PQ_Local = 0 Then
            ElseIf (frmMain.flexSystem2.Item(ii, HontaiIndex.PQ_DanDo) = "*局所" Or frmMain.flexSystem2.Item(ii, HontaiIndex.Hz) = 2) And basSetData.KankiSitei_D.PQ_Local = 0 Then
            ElseIf (frmMain.flexSystem2.Item(ii, HontaiIndex.PQ_DanDo) = "空調" Or frmMain.flexSystem2.Item(ii, HontaiIndex.Hz) = 2) And basSetData.KankiSitei_D.PQ_Local = 0 Then
            ElseIf (frmMain.flexSystem2.Item(ii, HontaiIndex.PQ_DanDo) = "循環" Or frmMain.flexSystem2.Item(ii, HontaiIndex.Hz) = 2) And ZiaTen = 0 Then
            ElseIf frmMain.flexSystem2.Item(ii, HontaiIndex.PQ_DanDo) = "PAC" Or frmMain.flexSystem2.Item(ii, HontaiIndex.Hz) = 2 Then
                'No1986======================================================================================
                System.Diagnostics.Debug.Print(frmMain.flexSystem2.Item(ii, 1))
                'No1986======================================================================================
            ElseIf basSetData.KankiSitei_D.PQ_24h = 0 And (frmMain.flexSystem2.Item(ii, HontaiIndex.PQ_DanDo) = "共用" Or frmMain.flexSystem2.Item(ii, HontaiIndex.PQ_DanDo) = "個別") Then
            ElseIf (ZiaTen = 1 Or frmMain.flexSystem2.Item(ii, HontaiIndex.Hz) = 2) And basSetData.KankiSitei_D.PQ_Local = 0 Then
            Else

                pro = frmMain.flexSystem2.Item(ii, HontaiIndex.PQ_DanDo)
                ' At 0, local, air-conditioning, circulation and PAC rows are skipped and the
                ' other categories continue. Otherwise only local and air-conditioning rows
                ' continue, plus circulation rows with ZiaTen = 1.
                If mintPQLocalSw = 0 Then
                    Select Case pro
                        Case "局所", "*局所", "空調", "循環"
                            GoTo GoNext
                        Case "PAC"
                            GoTo GoNext
                        Case Else
                    End Select
                Else
                    Select Case pro
                        Case "局所", "*局所", "空調"
                        Case "循環"
                            If ZiaTen = 1 Then
                                '何もしない(No2973)で抜けていた(No2893)
                            Else
                                GoTo GoNext
                            End If
                        Case "PAC"
                            GoTo GoNext
                        Case Else
                            GoTo GoNext
                    End Select
                End If

                ' Column 10 chooses the row kind. Values 1 and 9 produce nothing. Values 3 and 4
                ' go to the pipe drawing only when column 30 is 0. Any other value is handled as a
                ' duct.
                k = frmMain.flexSystem2.Item(ii, 10)
                If k = 1 OrElse k = 9 Then
                ElseIf k = 3 OrElse k = 4 Then
                    If frmMain.flexSystem2.Item(ii, 30) = 0 Then
                        Call PrintPQPipe_80(frmMain.picPQ_0, intcntDuctExcelRow, ii)
                    End If
                Else

                    ' The output key is the duct symbol with the trimmed equipment display text
                    ' appended. If both are empty, the row is skipped.
                    Buf = frmMain.flexSystem2.Item(ii, drtIndex.drsNAME) 'ダクト記号
                    If Not (Trim(frmMain.flexSystem2.Item(ii, drtIndex.drsEquipHyouzi))) = "" Then
                        Buf = Buf & Trim(frmMain.flexSystem2.Item(ii, drtIndex.drsEquipHyouzi))
                    End If

                    If Not Buf = "" Then
                        ' intCnt counts only rows that are actually output and is passed on as the
                        ' running sequence number.
                        frmMain.flexSystem2.Row = ii

                        'ダクト計算の排出
                        intCnt = intCnt + 1

                        ' The extra parentheses pass a copy of Buf, so the callee cannot change
                        ' the key used by the output calls that follow.
                        Call basDuctCalc.DisplayDuctCalc((Buf))

                        KankiCalcPrintDuct3(Buf, ii, intCnt)

                        ' Output stops at the first failure reported through gintPQ_NG, and the
                        ' remaining rows are not processed.
                        If gintPQ_NG = PQ_NGKIND.プレ排出 Then
                            Exit Sub
                        End If

                        ' If RA and SA are both enabled, the SA handler is fired and the row is
                        ' output again. If only SA is enabled, nothing more is output. If neither
                        ' is enabled, the fan sheet is cut to its header row and the P and Q
                        ' labels are blanked.
                        If frmMain.cmdRA.Enabled = True Then
                            If frmMain.cmdSA.Enabled = True Then
                                frmMain.cmdSA_Click(frmMain.cmdSA, New System.EventArgs())

                                KankiCalcPrintDuct3(Buf, ii, intCnt)

                                If gintPQ_NG = PQ_NGKIND.プレ排出 Then
                                    Exit Sub
                                End If
                            End If
                        ElseIf frmMain.cmdSA.Enabled = True Then
                        Else '帳票各排風機群で開始された場合は、排気側帳票印刷は行わない。
                            frmMain.flexRA.Rows.Count = 1 		'計算ファンシートクリア
                            frmMain.lblP1.Text = ""
                            frmMain.lblQ1.Text = ""
                        End If

                        ' These are reset per row, so a row with no master record compares against
                        ' 0 and cannot trip the checks below.
                        sngRA = 0
                        sngSA = 0
                        bytMasterID = 0

                        'No4269
                        If IsYuuatuSangyou(GetKikiFlg_N(Buf)) >= 1 Then
                            GoTo GoNext2
                        End If

                        'マスタIDを検索
                        bytMasterID = CIntSafty(frmMain.flexSystem2.Item(ii, HontaiIndex.BuzaiID))

                        gcmd.CommandText = "SELECT * FROM tblHinbanD " & "WHERE BuzaiID=" & bytMasterID & " " & "ORDER BY BuzaiID"

                        gdbRD = gcmd.ExecuteReader

                        If gdbRD.HasRows = False Then
                            '該当なし
                        Else
                            '該当あり
                            Do While gdbRD.Read
                                sngRA = CSngSafty(gdbRD("RAQ1").ToString)
                                sngSA = CSngSafty(gdbRD("SAQ1").ToString)
                                ' Only the first matching tblHinbanD record is read.
                                Exit Do
                            Loop

                        End If
                        ' The shared reader is closed before the checks because their early exits
                        ' would otherwise leave it open.
                        gdbRD.Close()


                        ' A side whose button is disabled must have no master airflow. For
                        ' example, RAQ1 = 150 with cmdRA disabled sets プレ排出 and ends the run.
                        If frmMain.cmdRA.Enabled = False Then
                            If sngRA > 0 Then
                                gintPQ_NG = PQ_NGKIND.プレ排出
                                Exit Sub
                            End If
                        End If

                        If frmMain.cmdSA.Enabled = False Then
                            If sngSA > 0 Then
                                gintPQ_NG = PQ_NGKIND.プレ排出
                                Exit Sub
                            End If
                        End If

                    End If
                End If
            End If
' Both labels end the row's processing and fall through to the next row.
GoNext:
GoNext2:
        Next ii

    End Sub

End Module
