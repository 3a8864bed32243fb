' Works out a duct run's total length and Dpos count from the grids on frmMain, writing both
' through the ByRef sngLen and intDpos. It starts from the member's own row in flexBuzai, then
' uses GetAite to find what joins each end. A floor-penetration connector on the far side of a
' P/p/L joint, or a chain of P/p/L joints, is handled by adding connector values from flexConn. In
' a chain it also adds each next member's length, found through flexConn and flexPoint. The path
' that ends at an A/G/H/a/E/F member adds that end's connector, then may round the length up,
' depending on the starting member's product code.
Partial Module basSetDuctSheet
	'ダクト長さ計算
	Public Sub GetDuctP(ByVal intMotoBuzaiID As Short, ByVal intMotoSubNo As Short, ByVal strMotoKigou As String, ByRef sngLen As Single, ByRef intDpos As Short, ByVal intSw As Short)

		' The member, end number and symbol on the far side of the current end; the chain walk
		' moves them along one joint per pass.
		Dim intSAKIBuzaiID As Short
		Dim intSAKISubNo As Short
		Dim strSAKIKigou As String
		Dim sngMotoLen As Single
		Dim intMotoDpos As Short
		Dim intHyouttID As Short
		Dim sngHyouttLen As Single
		Dim intHyouttDpos As Short
        ' Length and Dpos of each member reached during the walk, read from the same column pair
        ' as the starting member.
        Dim sngHabaD As Single
		Dim intHabaDpos As Short
		Dim i As Short
		Dim intANo As Short
        Dim sRow As Short
        Dim cRow As Short
        Dim r As Short

        intSAKIBuzaiID = 0
        intSAKISubNo = 0
        strSAKIKigou = ""
        sngMotoLen = 0
		Dim intType As Short
        intMotoDpos = 0
		Dim tempStr As String

		' The outputs are zeroed first, so every early Exit Sub returns whatever has been summed
		' up to that point.
		sngLen = 0
		intDpos = 0
		tempStr = ""


		'部材実行データより書込み行番号取得

        sRow = frmMain.flexBuzai.FindRow(CStr(intMotoBuzaiID), 1, 2, False, True, False)
        ' FindRow gives -1 when the id is not in column 2; the own length then stays 0 and tempStr
        ' stays empty, so the rounding at the end cannot apply.
        If sRow = -1 Then
        Else
            ' intSw picks the column pair, 17/18 when it is 1 and 9/10 otherwise; the walk below
            ' uses the same choice.
            If intSw = 1 Then
                sngLen = CSngSafty(frmMain.flexBuzai(sRow, 17))
                intDpos = CIntSafty(frmMain.flexBuzai(sRow, 18))
            Else
                sngLen = CSngSafty(frmMain.flexBuzai(sRow, 9))
                intDpos = CIntSafty(frmMain.flexBuzai(sRow, 10))
            End If
            'ダクト長さ１
            tempStr = Trim(frmMain.flexBuzai(sRow, 15))
        End If

        '部材IDとsubnoから相手部材IDを取得
        GetAite(intMotoBuzaiID, intMotoSubNo, intSAKIBuzaiID, intSAKISubNo, strSAKIKigou, 0)

        '相手部材IDとsubnoから自分が継手かどうか判定
        Dim Buzai1 As Short = 0
        Dim subno1 As Short = 0
        Dim shp As String = ""
        Dim shubetu As Short = 0
        Dim motosub As Short = 0

        ' Picks the opposite end: 1 maps to 2, and any other value maps to 1, e.g. end 2 gives 1.
        If intMotoSubNo = 1 Then
            motosub = 2
        Else
            motosub = 1
        End If

        GetAite(intMotoBuzaiID, motosub, Buzai1, subno1, shp, 0)

        ' When the other end joins a P/p/L, a "床貫通" connector found for that neighbour in column 1
        ' adds its length and Dpos and ends the call; without one, processing continues.
        If shp = "P" Or shp = "p" Or shp = "L" Then
            'コネから床貫通探し
            'まずNo
            cRow = frmMain.flexConn.FindRow(CStr(Buzai1), 1, 1, False, True, False)
            Dim dakan As Short = 0
            If cRow <> -1 Then
                If Trim(frmMain.flexConn(cRow, 5)) = "床貫通" Then
                    dakan = 1
                Else
                    dakan = 0
                End If
                If dakan = 1 Then
                    sngHyouttLen = CSngSafty(frmMain.flexConn(cRow, 3))
                    intHyouttDpos = CIntSafty(frmMain.flexConn(cRow, 4))
                    sngLen = sngLen + sngHyouttLen
                    intDpos = intDpos + intHyouttDpos
                    Exit Sub
                End If
            End If
            '     ' ↓↓↓↓↓↓変更2004.03.23 ここから↓↓↓↓↓↓
            'あった場合は処理を抜けるがなかった場合は値がないのでそのまま処理を続けなければいけない
            '     ' ↑↑↑↓↓↓変更2004.03.23 ここまで↑↑↑↓↓↓
        End If

        ' A/G/H/a fall through to skip0 and E/F and P/p/L jump to it, so all of them reach the
        ' same point; any other symbol returns with only the member's own values.
        If strSAKIKigou = "A" Or strSAKIKigou = "G" Or strSAKIKigou = "H" Or strSAKIKigou = "a" Then
        ElseIf strSAKIKigou = "E" Or strSAKIKigou = "F" Then
            GoTo skip0
        ElseIf strSAKIKigou = "P" Or strSAKIKigou = "p" Or strSAKIKigou = "L" Then
            GoTo skip0
        Else
            Exit Sub
        End If
skip0:

        ' Each pass crosses one P/p/L joint and adds that joint's connector plus the next member.
        ' The loop has no Exit Do and leaves only through Exit Sub, so the code after it runs only
        ' when the far symbol was not P/p/L.
        If strSAKIKigou = "P" Or strSAKIKigou = "p" Or strSAKIKigou = "L" Then
            Do While True
                'まずコネクタから相手を探す
                'No
                cRow = frmMain.flexConn.FindRow(CStr(intSAKIBuzaiID), 1, 0, False, True, False)
                Dim dakan As Short = 0
                ' The connector row is searched in column 0 first, then in column 1. A "床貫通"
                ' connector ends the walk without adding its values, unlike the shortcut above,
                ' which adds them.
                If cRow <> -1 Then
                    If Trim(frmMain.flexConn(cRow, 5)) = "床貫通" Then
                        dakan = 1
                    Else
                        dakan = 0
                    End If
                Else
                    cRow = frmMain.flexConn.FindRow(CStr(intSAKIBuzaiID), 1, 1, False, True, False)
                    If cRow <> -1 Then
                        If Trim(frmMain.flexConn(cRow, 5)) = "床貫通" Then
                            dakan = 1
                        Else
                            dakan = 0
                        End If
                    End If
                End If
                '****************** 0506 
                If dakan = 1 Then
                    Exit Sub

                End If
                '******************
                If cRow = -1 Then
                    cRow = frmMain.flexConn.FindRow(CStr(intSAKIBuzaiID), 1, 1, False, True, False)
                End If
                ' A joint with no connector row stops the walk with the total so far.
                If cRow = -1 Then
                    Exit Sub

                End If

                ' These values are held until the next member is found and are added together with
                ' it below.
                sngHyouttLen = CSngSafty(frmMain.flexConn(cRow, 3))
                intHyouttDpos = CIntSafty(frmMain.flexConn(cRow, 4))

				' ↓↓↓↓↓↓2004.03.24 ここから↓↓↓↓↓↓
				'前のコネを含まないため抜けてきた段階では値をそのまま足さなければならない
                If strSAKIKigou = "L" Then
                    'Lはメインに戻る
                    r = frmMain.flexPoint.FindRow(CStr(intSAKIBuzaiID), 1, 0, False, True, False)
                    ' For L, flexPoint is scanned from the first row holding the id in column 0
                    ' until column 1 matches the end number. Columns 7–9 of that row give the next
                    ' member, its end number and its symbol; if nothing matches, they stay as they
                    ' were.
                    For sRow = r To frmMain.flexPoint.Rows.Count - 1
                        If intSAKISubNo = frmMain.flexPoint(sRow, 1) Then
                            intSAKIBuzaiID = frmMain.flexPoint(sRow, 7)
                            intSAKISubNo = frmMain.flexPoint(sRow, 8)
                            strSAKIKigou = frmMain.flexPoint(sRow, 9)
                            Exit For
                        End If
                    Next sRow
                Else
                    'P
                    For i = 1 To frmMain.flexConn.Rows.Count - 1 Step 1
                        ' For P, the first connector row holding the id in column 0 or column 1
                        ' gives the partner id from the other column.
                        If frmMain.flexConn(i, 0) = intSAKIBuzaiID Then
                            intSAKIBuzaiID = frmMain.flexConn(i, 1)
                            Exit For
                        ElseIf frmMain.flexConn(i, 1) = intSAKIBuzaiID Then
                            intSAKIBuzaiID = frmMain.flexConn(i, 0)
                            Exit For
                        End If
                    Next i
                    ' The partner is always entered at end 1 before flexPoint is searched for what
                    ' lies beyond it.
                    intSAKISubNo = 1
                    'Pに合流
                    r = frmMain.flexPoint.FindRow(CStr(intSAKIBuzaiID), 1, 0, False, True, False)
                    For sRow = r To frmMain.flexPoint.Rows.Count - 1
                        If intSAKISubNo = frmMain.flexPoint(sRow, 1) Then
                            intSAKIBuzaiID = frmMain.flexPoint(sRow, 7)
                            intSAKISubNo = frmMain.flexPoint(sRow, 8)
                            strSAKIKigou = frmMain.flexPoint(sRow, 9)
                            Exit For
                        End If
                    Next sRow
                End If

                ' ↑↑↑↑↑↑2004.03.24 ここまで↑↑↑↑↑↑

                '部材実行データより書込み行番号取得

                sRow = frmMain.flexBuzai.FindRow(CStr(intSAKIBuzaiID), 1, 2, False, True, False)
                ' A member missing from flexBuzai adds zero length and zero Dpos to this step.
                If sRow = -1 Then
                    sngHabaD = 0
                    intHabaDpos = 0
                Else
                    If intSw = 1 Then
                        sngHabaD = CSngSafty(frmMain.flexBuzai(sRow, 17))
                        intHabaDpos = CIntSafty(frmMain.flexBuzai(sRow, 18))
                    Else
                        sngHabaD = CSngSafty(frmMain.flexBuzai(sRow, 9))
                        intHabaDpos = CIntSafty(frmMain.flexBuzai(sRow, 10))
                    End If
                End If

                'ここで品番判定追加
                'end_no_is_end暫定処理
                intType = 0
                ' The deduction returned by getDuctMethod; it stays 0 when the member row was not
                ' found.
                Dim dbl_tmp As Single = 0
                Dim shohin As String = ""
                Dim dblRamda_tmp As Short = 0

                If sRow <> -1 Then
                    shohin = Trim(frmMain.flexBuzai(sRow, 15))
                    dblRamda_tmp = CIntSafty(frmMain.flexBuzai(sRow, 8))
                    ' Passes the product code from column 15 and the column 8 value; only the
                    ' dbl_tmp output is used here.
                    basSetData.getDuctMethod(shohin, dblRamda_tmp, intType, dbl_tmp)
                End If

                ' For example, a total of 1200 with connector 50, member 800 and deduction 30
                ' gives 1200 + 50 + 800 − 30 = 2020; Dpos gets no deduction.
                sngLen = sngLen + sngHyouttLen + sngHabaD - dbl_tmp
                intDpos = intDpos + intHyouttDpos + intHabaDpos
                'end_no_is_endここまで 20140730

                intMotoBuzaiID = intSAKIBuzaiID
                ' The next step starts from the far end of the member just added.
                If intSAKISubNo = 1 Then
                    intMotoSubNo = 2
                Else
                    intMotoSubNo = 1
                End If
                GetAite(intMotoBuzaiID, intMotoSubNo, intSAKIBuzaiID, intSAKISubNo, strSAKIKigou, 0)

                ' Reaching an A/G/H/a end adds its connector, searched in column 0 and then column
                ' 1, and ends the walk.
                If strSAKIKigou = "A" Or strSAKIKigou = "G" Or strSAKIKigou = "H" Or strSAKIKigou = "a" Then
                    cRow = frmMain.flexConn.FindRow(CStr(intSAKIBuzaiID), 1, 0, False, True, False)
                    If cRow = -1 Then
                        cRow = frmMain.flexConn.FindRow(CStr(intSAKIBuzaiID), 1, 1, False, True, False)
                    End If
                    If cRow = -1 Then
                        Exit Sub
                    End If
                    sngHyouttLen = CSngSafty(frmMain.flexConn(cRow, 3))
                    intHyouttDpos = CIntSafty(frmMain.flexConn(cRow, 4))
					' A connector Dpos of −1 counts as 0 here, so it cannot lower the total.
					If intHyouttDpos = -1 Then
                        intHyouttDpos = 0
                    End If
                    sngLen = sngLen + sngHyouttLen
                    intDpos = intDpos + intHyouttDpos
                    Exit Sub
                End If

                ' Any other symbol, E/F included, ends the walk without adding a final connector.
                If strSAKIKigou = "P" Or strSAKIKigou = "p" Or strSAKIKigou = "L" Then
                Else
                    Exit Sub
                End If
            Loop
        End If

        '部材IDよりコネクタ書込み行探し
        cRow = frmMain.flexConn.FindRow(CStr(intSAKIBuzaiID), 1, 0, False, True, False)
        ' This point is reached only straight from the dispatch above, with an A/G/H/a/E/F far
        ' end.
        If cRow = -1 Then
            cRow = frmMain.flexConn.FindRow(CStr(intSAKIBuzaiID), 1, 1, False, True, False)
        End If

		If cRow = -1 Then
			Exit Sub
		End If
        '部材IDよりコネクタ書込み行探し

        '部材Aは部材長さ計算しない
        If strSAKIKigou = "A" Or strSAKIKigou = "G" Or strSAKIKigou = "H" Or strSAKIKigou = "E" Or strSAKIKigou = "F" Or strSAKIKigou = "a" Then
            ' Column 16 of the far member acts as a gate: a missing row or a value of 0 returns
            ' without adding the final connector.
            sRow = frmMain.flexBuzai.FindRow(CStr(intSAKIBuzaiID), 1, 2, False, True, False)
            If sRow = -1 Then
                Exit Sub
            End If
            If CIntSafty(frmMain.flexBuzai(sRow, 16)) = 0 Then
				Exit Sub
			End If
		End If

		sngHyouttLen = CSngSafty(frmMain.flexConn(cRow, 3))
		intHyouttDpos = CIntSafty(frmMain.flexConn(cRow, 4))

		' E/F keep a Dpos of −1 and add it, so 3 + (−1) = 2; the other symbols clamp −1 to 0.
		If (strSAKIKigou = "E") Or (strSAKIKigou = "F") Then
		Else
			If intHyouttDpos = -1 Then
				intHyouttDpos = 0
			End If
		End If

		sngLen = sngLen + sngHyouttLen
		intDpos = intDpos + intHyouttDpos

        ' tempStr is the starting member's column 15 code; only the codes listed here round the
        ' length. The chain paths return before reaching this step.
        Select Case tempStr
            Case "N0", "N1", "N2", "S0", "S1", "N5", "N6", "N7", "N8", "N9", "N10", "N11", "N12", "N13", "N14", "N15", "S2", "S3", "S4", "S5", "S6", "S7", "S8", "S9", "S10", "S11", "S12", "S13", _
                "S14", "S15", "N16", "N17", "N18", "N19", "N20", "N21", "N22", "N23", "N24", "N25", "N26", "N27", "N28", "N29", "N30", "N31", "N32", "N33", "N34", "N35", "N36", "N37", "N38", "N39", "N40", _
                "N41", "N42", "N43", "N44", "N45", "N46", "N47", "N48", "N49", "N50", "S16", "S17", "S18", "S19", "S20", "S21", "S22", "S23", "S24", "S25", "S26", "S27", "S28", "S29", "S30" '追加 2013/10/4
                ' Rounds any fractional length up, e.g. 2020.4 becomes 2021, while 2020.0 stays
                ' 2020.
                If sngLen - Int(sngLen) > 0 Then
                    sngLen = Int(sngLen) + 1
                Else
                    sngLen = Int(sngLen)
                End If

            ' Any other code, including an empty one, leaves the length unrounded.
            Case Else

        End Select
    End Sub

End Module
