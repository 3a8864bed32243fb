' Copies estimate line intCnt from D_C1 into the fixed-width print record P_D, then copies each
' part that Get_D_OptData loads into D_Opt across to P_D2, padding text with LRString and leaving
' both price fields to the two Normalize calls.
Option Strict Off
Option Explicit On

Partial Module basPrint

    ''' <summary>
    ''' 見積行 intCnt (D_C1) の印字データ P_D と、その部品の印字データ P_D2 (gintOPTCnt 件) を作る。
    ''' 様式1 (mintFormPtn = 1) は ESTCalc から Kiki_Wk_Set_EST が作る。
    ''' </summary>
    Sub Kiki_Wk_Set(ByRef intCnt As Short)
        Dim intOPTCnt As Short
        Dim j As Short

        On Error GoTo ERR1

        If mintFormPtn = 1 Then
            Call Kiki_Wk_Set_EST(intCnt)
            Exit Sub
        End If

        '本体
        Call D_init(10)
        P_D.Keitou = LRString(0, 15, " ", D_C1(intCnt).Keitou)
        P_D.Hinban = LRString(0, 16, " ", Trim(D_C1(intCnt).Hinban))
        P_D.keisiki = LRString(0, 40, " ", D_C1(intCnt).keisiki)
        P_D.dai = LRString(1, 4, " ", Format(D_C1(intCnt).daisu, "####"))
        ' Prices are copied here as plain CStr text with no padding, and NormalizeP_D_Price is
        ' called only after every other P_D field has been filled.
        P_D.tankaDef = CStr(D_C1(intCnt).tankaDef)
        P_D.RoomID = D_C1(intCnt).RoomID
        P_D.RoomIDSub = D_C1(intCnt).RoomIDSub
        P_D.BetuSw = " "
        P_D.KyokusyoPrn = " "
        Call NormalizeP_D_Price(intCnt)

        '部品（Get_D_OptData が D_Opt と P_D2 の大きさを決める）
        intOPTCnt = CShort(Get_D_OptData(intCnt))
        ' gintOPTCnt is set before D_init(11), the same order Kiki_Wk_Set_EST uses, and with a
        ' count of 0 the loop below runs no times.
        gintOPTCnt = intOPTCnt
        Call D_init(11)
        For j = 0 To intOPTCnt - 1
            P_D2(j).bu_hin = LRString(0, 16, " ", Trim(D_Opt(j).Bu_hinban))
            P_D2(j).Bu_kei = LRString(0, 40, " ", D_Opt(j).keisiki)
            P_D2(j).Bu_suu = LRString(1, 4, " ", Format(D_Opt(j).daisu, "####"))
            P_D2(j).Bu_tanDef = CStr(D_Opt(j).tankaDef)
            P_D2(j).Bu_Syu = D_Opt(j).Syu
            P_D2(j).Bu_RoomID = D_Opt(j).RoomID
            P_D2(j).Bu_RoomIDSub = D_Opt(j).RoomIDSub
            P_D2(j).Bu_suuBak = D_Opt(j).daisuBak
            P_D2(j).Out_Flg = D_Opt(j).Out_Flg
            P_D2(j).Syu_Hand = D_Opt(j).Syu_Hand
        Next j
        Call NormalizeP_D2_Prices(intOPTCnt)

        Exit Sub
ERR1:
        If ErrMsg(Err.Number, "Kiki_Wk_Set") Then
            Resume Next
        End If

    End Sub

End Module
