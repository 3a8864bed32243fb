' Builds the print detail record P_D and its sub-line array P_D2 for entry intCnt of D_C1, using
' the tblEstCalc rows whose Syu equals that entry's Hinban. The table is read twice. The first
' pass only counts the rows so that P_D2 can be sized. The second pass sorts each row by its code.
' Frame codes are gathered into P_D.BetuSw, and every other row becomes a priced sub-line. On
' exit, gintOPTCnt holds the number of sub-lines written.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module basPrint

	Public Sub Kiki_Wk_Set_EST(ByRef intCnt As Short)
        Dim strBetu As String
        Dim lngTanka As Integer
		Dim intDaisu As Short
		Dim intCnt2 As Short
        Dim intBetuFlg As Short
        Dim strHinban As String

		On Error GoTo Kiki_Wk_Set_EST_Err
		
        '明細データセット
        If D_C1(intCnt).RoomID = 460 Then
            P_D.Keitou = LRString(0, 15, " ", D_C1(intCnt).Keitou)
            P_D.Hinban = D_C1(intCnt).Keitou
            P_D.keisiki = ""
            P_D.dai = "    "

            P_D.tanka = LRString(1, 11, " ", VB.Format(0, "###,###,##0"))
            P_D.tankaDef = LRString(1, 11, " ", VB.Format(0, "###,###,##0"))

            lngTanka = 0


            P_D.Kingaku = LRString(1, 11, " ", VB.Format(0, "###,###,##0"))

            P_D.BetuSw = " "


            P_D.KyokusyoPrn = " "
        Else
            P_D.Keitou = LRString(0, 15, " ", D_C1(intCnt).Keitou)
            strHinban = Trim(D_C1(intCnt).Hinban)
            ' When the part number's first two bytes are "99", P_D.Hinban is not assigned in this
            ' routine.
            If basCommon.AnsiLeftB(D_C1(intCnt).Hinban, 2) <> "99" Then P_D.Hinban = LRString(0, 16, " ", strHinban)
            P_D.keisiki = LRString(0, 40, " ", D_C1(intCnt).keisiki)
            P_D.dai = LRString(1, 4, " ", VB.Format(D_C1(intCnt).daisu, "####"))

            P_D.tanka = LRString(1, 11, " ", VB.Format(0, "###,###,##0"))
            P_D.tankaDef = LRString(1, 11, " ", VB.Format(0, "###,###,##0"))

            lngTanka = 0


            P_D.Kingaku = LRString(1, 11, " ", VB.Format(0, "###,###,##0"))

            P_D.BetuSw = " "


            P_D.KyokusyoPrn = " "
        End If

		intCnt2 = 0
		
		' Doubling single quotes keeps a Hinban such as O'X a valid SQL literal.
		gcmdEst.CommandText = "select * from tblEstCalc WHERE Syu='" & Replace(D_C1(intCnt).Hinban, "'", "''") & "' ORDER BY Syu,Hinban"
		
		gdbRDEst = gcmdEst.ExecuteReader
		
		If Not gdbRDEst.HasRows Then
			'存在しません
		Else
			
			' This counting pass only sizes P_D2.
			Do Until Not gdbRDEst.Read
				intCnt2 = intCnt2 + 1
			Loop 
		End If
		
		gdbRDEst.Close()
		
		gintOPTCnt = intCnt2
		
		' ReDim with upper bound n gives elements 0 to n. The second pass writes only non-frame
		' rows, so its index never passes the count found here.
		ReDim P_D2(gintOPTCnt)
		
        D_init(11)

        strBetu = ""
        '別記有り無し
        intBetuFlg = 0
        intCnt2 = 0


        ' BetuSw is cleared from " " to empty so that the first frame code is added without a
        ' leading comma.
        P_D.BetuSw = ""

        gcmdEst.CommandText = "select * from tblEstCalc WHERE Syu='" & Replace(D_C1(intCnt).Hinban, "'", "''") & "' ORDER BY Syu,Hinban"

        gdbRDEst = gcmdEst.ExecuteReader

        If Not gdbRDEst.HasRows Then
            'データがない時
        Else
            Do Until Not gdbRDEst.Read
                intBetuFlg = 0
                strBetu = gdbRDEst.Item("Hinban").ToString

                ' Codes of three or more characters are cut to their first two before matching, or
                ' to their first three when the third is a digit ("W10" stays "W10"); shorter codes
                ' are compared whole.
                If strBetu.Length >= 3 Then
                    strBetu = strBetu.Substring(0, If(Char.IsDigit(strBetu(2)), 3, 2))
                End If

                Select Case strBetu

                    Case "X0", "Y0", "Z0", "X1", "Y1", "Y2", "Y3", "W0", "W1", "W2", "W3", "W4", "W5", "W6", "W7", "W8", "W9", "W10", "W11", "W12", "W13", "W14", "W15", "X2", "X3", "X4", "X5", "X6", "X7", "X8", "X9", "X10", "X11", "X12", _
                        "X13", "X14", "X15", "Z1", "Z2", "Z3", "Z4", "Z5", "Z6", "Z7", "Z8", "Z9", "Z10", "Z11", "Z12", "Z13", "Z14", "Z15", "W16", "W17", "W18", "W19", "W20", "W21", "W22", "W23", "W24", "W25", "W26", "W27", "W28", "W29", "W30", "X16", "X17", "X18", "X19", "X20", _
                        "X21", "X22", "X23", "X24", "X25", "X26", "X27", "X28", "X29", "X30", "Z16", "Z17", "Z18", "Z19", "Z20", "Z21", "Z22", "Z23", "Z24", "Z25", "Z26", "Z27", "Z28", "Z29", "Z30", "A0", "A1"   '自動拡張フレーム
                        ' Flag 2 marks a frame row. Its code is appended to BetuSw and no sub-line
                        ' is written for it. For example, rows "W3A" and "X105" give "W3,X10".
                        intBetuFlg = 2

                        If P_D.BetuSw <> "" Then
                            P_D.BetuSw = P_D.BetuSw & "," & strBetu
                        Else
                            P_D.BetuSw = P_D.BetuSw & strBetu
                        End If
                End Select

                If intBetuFlg <> 2 Then
                    P_D2(intCnt2).bu_hin = LRString(0, 16, " ", gdbRDEst.Item("Hinban").ToString)
                    P_D2(intCnt2).Bu_kei = LRString(0, 40, " ", gdbRDEst.Item("HinName").ToString)
                    intDaisu = basCommon.CIntSafty(gdbRDEst.Item("Daisu").ToString)
                    P_D2(intCnt2).Bu_suu = LRString(1, 4, " ", VB.Format(intDaisu, "####"))

                    Dim StrPo As String
                    Dim TmpPo As String
                    StrPo = Trim(gdbRDEst.Item("Hinban").ToString)
                    TmpPo = basSetData.getSeparately(StrPo)

                    ' Reference-price parts try the reference list first, then GetTanka, then the
                    ' row's own Tanka, taking the next source whenever the result is zero or less.
                    ' The price found is shown unchanged as both the default and the display
                    ' price.
                    If (InStr(TmpPo, "参考価格", CompareMethod.Binary) > 0) Then
                        lngTanka = basCommon.CLngSafty(GetReferenceListTanka(StrPo))
                        '参考なかった場合
                        If (lngTanka <= 0) Then
                            lngTanka = basCommon.CLngSafty(GetTanka(StrPo))
                        End If
                        If (lngTanka <= 0) Then
                            lngTanka = basCommon.CLngSafty(gdbRDEst.Item("Tanka").ToString)
                        End If
                        P_D2(intCnt2).Bu_tanDef = LRString(1, 11, " ", VB.Format(lngTanka, "###,###,##0"))
                        P_D2(intCnt2).Bu_tan = LRString(1, 11, " ", VB.Format(lngTanka, "###,###,##0"))
                    Else
                        ' Other parts try GetTanka and then the row's Tanka. The raw price is kept
                        ' as the default, and only the displayed price goes through CalcTaskPrice.
                        lngTanka = basCommon.CLngSafty(GetTanka(StrPo))
                        If (lngTanka <= 0) Then
                            lngTanka = basCommon.CLngSafty(gdbRDEst.Item("Tanka").ToString)
                        End If
                        P_D2(intCnt2).Bu_tanDef = LRString(1, 11, " ", VB.Format(lngTanka, "###,###,##0"))
                        lngTanka = CalcTaskPrice(lngTanka)
                        P_D2(intCnt2).Bu_tan = LRString(1, 11, " ", VB.Format(lngTanka, "###,###,##0"))
                    End If
                    ' The amount uses the displayed price, so 1,200 × 3 prints 3,600. An overflow
                    ' in this product is sent to the error handler.
                    P_D2(intCnt2).Bu_kin = LRString(1, 11, " ", VB.Format(lngTanka * intDaisu, "###,###,##0"))

                    intCnt2 = intCnt2 + 1
                End If
            Loop
        End If
		
		gdbRDEst.Close()
		
		P_D.KyokusyoPrn = " "

        ' This count of written sub-lines can be smaller than the size used for P_D2, because
        ' frame rows are left out.
        gintOPTCnt = intCnt2

		On Error GoTo 0
		Exit Sub
Kiki_Wk_Set_EST_Err: 
		' When ErrMsg returns True, execution resumes after the failing statement with error
		' trapping switched off for the rest of the call. Otherwise the routine exits.
		If ErrMsg(VB.Err.Number, "Kiki_Wk_Set_EST") = True Then
			On Error GoTo 0
			Resume Next
		End If
		On Error GoTo 0
	End Sub
	
	
End Module
