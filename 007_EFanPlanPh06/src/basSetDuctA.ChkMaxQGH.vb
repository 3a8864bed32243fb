' Checks each selected grille and hood body against its airflow limits and writes per-part flags
' into the material grid, then sorts duct tables and fills hood part numbers into the duct grids.
' chkMaxQ_GH first finds the grille row in flexRA above the "D" boundary and the hood row below
' it. For each column it gets that part's limits from getGrilMaxQ or getHoodMaxQ and compares them
' with the required airflow three rows below. It flags matching flexBuzai rows and hands back the
' first offending part through its ByRef arguments. setHoodRASA reads the system row in
' flexSystem2 and the E/F rows of tblBuzaiD, then writes the result into flexDuctB or flexDuctC
' depending on the mode.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Partial Module basSetDuctA
	
	
    '台数最大風量データの抽出
    Public Sub chkMaxQ_GH(ByRef strHinbanG_MaxQ As String, ByRef sngG_MaxQ As Single, _
                          ByRef strHinbanG_MinQ As String, ByRef sngG_MinQ As Single, _
                          ByRef strHinbanH_MaxQ As String, ByRef sngH_MaxQ As Single, ByRef sngH_MinQ As Single, _
                          ByVal intH As Short, ByVal strHinban As String)
		
        Dim bytG As Short
        Dim bytI As Short
        Dim intBuzaiRow As Short
		
        Dim intHontaiRow As Short
        Dim i As Short
		Dim strHinbanTmp As String
		Dim sngTmpMaxQ As Single
		Dim sngTmpMinQ As Single
		
        Dim strHinbanH As String
        Dim sngSafetyQ_G As Single
        Dim sngSafetyQ_H As Single
        Dim intBuzaiNum_G As Short
        Dim intBuzaiNum_H As Short
        Dim intFindRowBuzai As Short
		
		'検索用変数を初期化
        bytG = 0
        bytI = 0
        intHontaiRow = 0
		
		'定数毎の初期値をセット
        strHinbanTmp = ""
		sngSafetyQ_G = 0
		sngTmpMaxQ = 0
		
		strHinbanH = ""
		sngSafetyQ_H = 0
		sngTmpMinQ = 0
		
        bytI = 0
        intBuzaiRow = 0
        intHontaiRow = 0
		
        ' Scans downward from row 2 and stops at the first "D" row, so only grille-type rows above
        ' that boundary can be chosen; if none is found before it, intHontaiRow stays 0 and the
        ' grille section is skipped.
        For i = 2 To frmMain.flexRA.Rows.Count - 1
			If frmMain.flexRA.Item(i, 1) = "D" Then
				Exit For
			End If
            If frmMain.flexRA.Item(i, 1) = "H" Or frmMain.flexRA.Item(i, 1) = "A" Or frmMain.flexRA.Item(i, 1) = "a" Or frmMain.flexRA.Item(i, 1) = "G" Or frmMain.flexRA.Item(i, 1) = "X" Or frmMain.flexRA.Item(i, 1) = "Y" Or frmMain.flexRA.Item(i, 1) = "h" Then
                intHontaiRow = i
                Exit For
            End If
        Next 
		
        If intHontaiRow > 0 Then
			
            ' Each column from 3 onward holds one unit: its part number is on the found row, its
            ' factory-table number one row below, and its required airflow three rows below.
            For bytG = 3 To frmMain.flexRA.Cols.Count - 1
				
				'本体品番の取得
                strHinbanTmp = frmMain.flexRA.Item(intHontaiRow, bytG)
				
				'資材行の取得
                sngSafetyQ_G = CSngSafty(frmMain.flexRA.Item(intHontaiRow + 3, bytG))
                ' The minimum and maximum left in sngTmpMinQ and sngTmpMaxQ are tested below; a
                ' value of 9999 in either one skips that test for this column.
                Call getGrilMaxQ(strHinbanTmp, sngTmpMinQ, sngTmpMaxQ)
				
				'工場テーブル指定番号を取得する
                intBuzaiNum_G = CIntSafty(frmMain.flexRA.Item(intHontaiRow + 1, bytG))
				
				'資材行の取得
                intFindRowBuzai = frmMain.flexBuzai.FindRow(CStr(intBuzaiNum_G), 1, 2, False, True, False)
				
				'フラグクリア
                If intFindRowBuzai <> -1 Then
                    ' Column 28 is reset before it is tested, so a unit that is now within its
                    ' limits loses any flag left from an earlier run; FindRow gives -1 when no
                    ' material row matches.
                    frmMain.flexBuzai.Item(intFindRowBuzai, 28) = 0
                End If
				
				'筐体が有効な風量内の場合
                If sngTmpMaxQ <> 9999.0# Then
					
                    ' For example, a required airflow of 12.0 against a maximum of 10.0 sets flag
                    ' 1, while exactly 10.0 does not, because the test is strictly greater.
                    If sngSafetyQ_G > sngTmpMaxQ Then
						
                        'Grint用　最大風量発見チェック
                        If strHinbanG_MaxQ = "" Then
                            ' Only the first column that exceeds its maximum is reported, because
                            ' later columns find the output already filled; the caller must pass
                            ' an empty string to get a result.
                            strHinbanG_MaxQ = strHinbanTmp
                            sngG_MaxQ = sngTmpMaxQ
                        End If
						
                        '資材行フラグ設定(1:最大風量)
                        If intFindRowBuzai <> -1 Then
                            frmMain.flexBuzai.Item(intFindRowBuzai, 28) = 1
                        End If
						
                    End If
					
                End If
				
                '2006/05/09 追加
                If gIni.intEcoMode = 1 And gIni.intCustomer = 0 And gIni.intEigyou = 0 Then
                    ' This minimum check runs only when eco mode is on and both the customer and
                    ' sales settings are 0. Flag 2 overwrites a flag 1 set above for the same
                    ' material row.
                    If sngTmpMinQ <> 9999.0# Then
                        If sngSafetyQ_G < sngTmpMinQ Then
                            If strHinbanG_MinQ = "" Then
                                strHinbanG_MinQ = strHinbanTmp
                                sngG_MinQ = sngTmpMinQ
                            End If
                            If intFindRowBuzai <> -1 Then
                                frmMain.flexBuzai.Item(intFindRowBuzai, 28) = 2
                            End If
                        End If
                    End If
                End If
				
            Next 
			
        End If
		
        '-----ＨＯＯＤ-----
        intHontaiRow = 0
		
        ' Scans upward from the last row and stops at a "D" row, so the hood row is the last E or
        ' F row below the last "D".
        For i = frmMain.flexRA.Rows.Count - 1 To 2 Step -1
			If frmMain.flexRA.Item(i, 1) = "D" Then
				Exit For
			End If
            If frmMain.flexRA.Item(i, 1) = "E" Or frmMain.flexRA.Item(i, 1) = "F" Then
                intHontaiRow = i
                Exit For
            End If
        Next 
		
        If intHontaiRow > 0 Then
			
            For bytI = 3 To frmMain.flexRA.Cols.Count - 1
				
				'本体品番の取得
                strHinbanH = frmMain.flexRA.Item(intHontaiRow, bytI)
				
				'資材行の取得
                sngSafetyQ_H = CSngSafty(frmMain.flexRA.Item(intHontaiRow + 3, bytI))
                ' Hood limits are checked in the same way as the grille limits, but the flags go
                ' into column 29 instead of 28.
                Call getHoodMaxQ(strHinbanH, sngTmpMinQ, sngTmpMaxQ)
				
				'工場テーブル指定番号を取得する
                intBuzaiNum_H = CIntSafty(frmMain.flexRA.Item(intHontaiRow + 1, bytI))
				
				'資材行の取得
                intFindRowBuzai = frmMain.flexBuzai.FindRow(CStr(intBuzaiNum_H), 1, 2, False, True, False)
				
				'フラグクリア
                If intFindRowBuzai <> -1 Then
                    frmMain.flexBuzai.Item(intFindRowBuzai, 29) = 0
                End If
				
				'筐体が有効な風量内の場合
                If sngTmpMaxQ <> 9999.0# Then
					
                    If sngSafetyQ_H > sngTmpMaxQ Then
						
                        ' Both limits of the first offending hood are returned so the caller has
                        ' the full range for that part.
                        If strHinbanH_MaxQ = "" Then
                            strHinbanH_MaxQ = strHinbanH
                            sngH_MaxQ = sngTmpMaxQ
                            sngH_MinQ = sngTmpMinQ
                        End If
						
                        '資材行フラグ設定(1:最大風量)
                        If intFindRowBuzai <> -1 Then
                            frmMain.flexBuzai.Item(intFindRowBuzai, 29) = 1
                        End If
						
                    End If
					
                End If
				
                If sngTmpMinQ <> 9999.0# Then
					
                    ' Falling below the minimum uses the same outputs and the same flag value 1 as
                    ' exceeding the maximum. Whichever offending column comes first fills
                    ' strHinbanH_MaxQ.
                    If sngSafetyQ_H < sngTmpMinQ Then
						
                        If strHinbanH_MaxQ = "" Then
                            strHinbanH_MaxQ = strHinbanH
                            sngH_MaxQ = sngTmpMaxQ
                            sngH_MinQ = sngTmpMinQ
                        End If
						
                        '資材行フラグ設定(1:最大風量)
                        If intFindRowBuzai <> -1 Then
                            frmMain.flexBuzai.Item(intFindRowBuzai, 29) = 1
                        End If
						
                    End If
					
                End If
				
            Next 
			
        End If
		
		
	End Sub
	
    'ダクトテーブル選定台数ソート
    Public Sub Hontai_Sort(ByRef flexTarget As C1.Win.C1FlexGrid.C1FlexGrid)
		
        '昇順デフォルト
        flexTarget.Cols(5).Sort = C1.Win.C1FlexGrid.SortFlags.Ascending
        ' Every key column is set to ascending because the UseColSort sort below takes each
        ' column's own Sort flag. The rows are then ordered by columns 5 through 8, with column 5
        ' taking priority.
        flexTarget.Cols(6).Sort = C1.Win.C1FlexGrid.SortFlags.Ascending
        flexTarget.Cols(7).Sort = C1.Win.C1FlexGrid.SortFlags.Ascending
        flexTarget.Cols(8).Sort = C1.Win.C1FlexGrid.SortFlags.Ascending
		
        '風量ソート
        flexTarget.Sort(C1.Win.C1FlexGrid.SortFlags.UseColSort, 5, 8)
		
    End Sub

    '・　機能　　システム部　ダクト工場Hood台数を求める
    '・　機能　　　　　　　　自然換気ダクトの場合はEF3Hoodを設定する
    '・　機能　　　　　　　　グリルダクトの場合はEG3Hoodを設定する

	'・　引数　　①システム行（変更しようとしているダクト行）
	'・　　　　　②工場計算行　工場における計算行

    Private Sub setHoodRASA(ByVal intMode As Short, ByVal intRow As Short, ByVal intH As Short)

        'strHoodname : 指定されたHoodキャブ品番、台数
        'strHoodHinban : 指定されたHoodキャブ品番

        Dim strHoodname As String
        Dim strHoodHinban As String
        Dim strAdd_HoodHinban As String
        Dim strAdd_HoodHinban_N As String

        Dim lngHoodType As Short
        Dim lngHontaiID As Short

        Dim lngRAQ1 As Decimal
        Dim lngSAQ1 As Decimal

        Dim intUseRA As Short           '使用する経路判定 1:SA 0:RA
        Dim intAdd_Num_Hood_A As Short  '同梱有無 1:あり 0:なし

        '初期化
        strHoodname = ""
        strHoodHinban = ""
        strAdd_HoodHinban = ""
        strAdd_HoodHinban_N = ""
        lngHoodType = 0
        lngHontaiID = 0
        intAdd_Num_Hood_A = 0
        intUseRA = 0

        ' This value from the duct grid is replaced at 275 by the name built from flexSystem2.
        Select Case intMode

            Case 1
                strHoodname = frmMain.flexDuctB.Item(intRow, 4)
            Case 2
                strHoodname = frmMain.flexDuctC.Item(intRow, 3)
        End Select

        '原 数量の設定
        If frmMain.optRASA_0.Checked = True Then
            ' The option button picks the route: when optRASA_0 is checked the RA side is used
            ' (0), otherwise the SA side (1).
            intUseRA = 0
        Else
            intUseRA = 1
        End If

        strHoodHinban = ""
        strAdd_HoodHinban = ""
        strAdd_HoodHinban_N = ""

        '機器型式を取得する
        lngHoodType = CIntSafty(frmMain.flexSystem2.Item(intH, HontaiIndex.KikiType))

        strHoodname = frmMain.flexSystem2.Item(intH, 1)
        ' A non-blank value in column 22 is appended to the name from column 1 before the body
        ' part number is looked up.
        If Trim(frmMain.flexSystem2.Item(intH, 22)) <> "" Then
            strHoodname = strHoodname & Trim(frmMain.flexSystem2.Item(intH, 22))
        End If

        '本体IDを取得する
        lngHontaiID = CIntSafty(frmMain.flexSystem2.Item(intH, HontaiIndex.HontID))
        intAdd_Num_Hood_A = frmMain.flexSystem2.Item(intH, 10)

        '同梱しない
        intAdd_Num_Hood_A = 0

        '同梱しない
        If intAdd_Num_Hood_A = 0 Then
            '資材テーブルからHOOD同梱有無を判定
            gcmd.CommandText = "select * from tblBuzaiD WHERE HontID=" & CStr(lngHontaiID) & _
                                " AND (Kigou='E' or Kigou='F') ORDER BY BuzaiID"
            ' The rows are ordered by BuzaiID, so if several F or E rows exist, the last of each
            ' kind read is the one kept.
            gdbRD = gcmd.ExecuteReader()
            If gdbRD.HasRows = False Then

            Else
                Do While gdbRD.Read()

                    Select Case gdbRD.Item("Kigou")
                        Case "F"
                            strAdd_HoodHinban = gdbRD.Item("Hinban")
                        Case "E"
                            strAdd_HoodHinban_N = gdbRD.Item("Hinban")
                    End Select

                Loop

            End If
            ' The reader is closed whether or not any rows were returned.
            gdbRD.Close()

            '風量パラメータから使用する部品を設定する

            'RA:風量1
            lngRAQ1 = CDecSafty(frmMain.flexSystem2.Item(intH, HontaiIndex.RAQ1))
            'SA:風量1
            lngSAQ1 = CDecSafty(frmMain.flexSystem2.Item(intH, HontaiIndex.SAQ1))

            ' When both RA and SA airflows are positive, the route decides. RA uses the E part,
            ' and SA uses the F part, falling back to E if F is missing.
            If lngRAQ1 > 0 And lngSAQ1 > 0 Then
                Select Case intUseRA
                    Case 0  'RA側
                        strHoodHinban = strAdd_HoodHinban_N
                    Case Else
                        strHoodHinban = strAdd_HoodHinban
                        If strHoodHinban = "" Then
                            strHoodHinban = strAdd_HoodHinban_N
                        End If
                End Select
            ElseIf lngSAQ1 > 0 Then
                ' With only SA airflow, the E part is preferred and the F part is the fallback.
                strHoodHinban = strAdd_HoodHinban_N

                If strHoodHinban = "" Then
                    strHoodHinban = strAdd_HoodHinban
                End If

            Else
                ' With only RA airflow, or with neither, the F part is preferred and the E part is
                ' the fallback.
                strHoodHinban = strAdd_HoodHinban
                If strHoodHinban = "" Then
                    strHoodHinban = strAdd_HoodHinban_N
                End If
            End If

        Else
            '同梱する
        End If

        '本体品番取得
        Dim strBuf As String
        strBuf = GetHinban_P(strHoodname)

        ' The "（同梱）" marker is cleared, so nothing is appended after the body part number.
        If strHoodHinban = "（同梱）" Then
            strHoodHinban = ""
        End If

        Dim strBuf2 As String
        strBuf2 = ""
        strBuf2 = GetHinban_P(strHoodHinban)

        Select Case intMode

            Case 1
                With frmMain.flexDuctB
                    '筐体
                    .Item(intRow, 5) = strAdd_HoodHinban
                    .Item(intRow, 6) = strAdd_HoodHinban_N
                    ' When the body's equipment flag marks a natural-ventilation hood, the display
                    ' column shows only the hood part. Otherwise it shows the body part, followed
                    ' by " + " and the hood part when one was chosen.
                    If basKikiFlg_N.IsSizen_YHood(GetKikiFlg_N(strBuf)) = 1 Then
                        '自然換気用フードの場合自然換気用フード品番を表示
                        .Item(intRow, 4) = Trim(strBuf2)
                    Else
                        '自然換気用フードでない場合

                        '★ EF:Hoodキャブのみが選定されている場合は自然換気用フードをFF:EFのみを設定し,F.EとF.Hは空白とする

                        '2015.02.13 追加
                        'GridINT　同梱不可能（手動）用に修正部分
                        'strBuf2が空白の場合は本体品番のみを設定するように修正する。
                        If Trim(strHoodHinban) <> "" Then
                            ' For example, a body part P1 with hood part H1 is shown as "P1 + H1".
                            .Item(intRow, 4) = strBuf & " + " & Trim(strBuf2)

                        Else
                            .Item(intRow, 4) = strBuf
                        End If

                    End If
                End With
            ' Mode 2 writes the same values to flexDuctC, with every column shifted one place left
            ' compared with flexDuctB.
            Case 2
                With frmMain.flexDuctC
                    .Item(intRow, 4) = strAdd_HoodHinban
                    .Item(intRow, 5) = strAdd_HoodHinban_N
                    If basKikiFlg_N.IsSizen_YHood(GetKikiFlg_N(strBuf)) = 1 Then
                        '自然換気用フードの場合自然換気用フード品番を表示
                        .Item(intRow, 3) = Trim(strBuf2)
                    Else
                        '自然換気用フードでない場合


                        '★ EF:Hoodキャブのみが選定されている場合は自然換気用フードをFF:EFのみを設定し,F.EとF.Hは空白とする

                        '2015.02.13 追加
                        'GridINT　同梱不可能（手動）用に修正部分
                        'strBuf2が空白の場合は本体品番のみを設定するように修正する。
                        If Trim(strHoodHinban) <> "" Then

                            .Item(intRow, 3) = strBuf & " + " & Trim(strBuf2)

                        Else

                            .Item(intRow, 3) = strBuf
                        End If


                    End If
                End With
        End Select

    End Sub
End Module
