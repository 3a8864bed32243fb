Option Strict Off
Option Explicit On

Partial Module basReadRoomDataSen
    ''' <summary>
    ''' 共用換気 判定 after each CalcEffect, from Area_Data by 007's rules (basAddDuctKisyu): 換気量 fails when the needed
    ''' flow is above the effective one; 換気回数 when the needed count (needed flow / 基準換気量, times the group's
    ''' ACHRate where above 1) is above the effective count (cut to two places unless gIni.intKankiCalc). The verdicts
    ''' go to Area_Data (ProcessPageOutSelect asks on them), to each area's list labels, and with the figures and the
    ''' supply/exhaust balance to the 詳細表示 labels of the area chosen (全て: 共用1).
    ''' </summary>
    Private Sub CalcEffectShown()
        Dim intArea, intShow As Short
        Dim decRate As Decimal = 1
        Dim decNeedCnt, decCnt As Decimal
        If L_W.PlanGroupNo = 1 Then
            gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
        Else
            gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
        End If
        gcmdMstHinAuto.CommandText = "select * from tblHinGroupName_ACHRate WHERE GroupNo=" & CStr(L_W.PlanGroupNo) & " AND SetFlg<>1 ORDER BY GroupNo"
        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
        Do While gdbRDMstHinAuto.Read
            decRate = CDecSafty(gdbRDMstHinAuto("ACHRate").ToString)
        Loop
        gdbRDMstHinAuto.Close()

        intShow = 1
        For intArea = 1 To 6
            If frmMain.optApplyKbn(intArea).Checked Then intShow = intArea
        Next intArea
        For intArea = 1 To gintMaxAreaNo
            With Area_Data(intArea - 1)
                .Kekka_Kanki = If(.NeedQ > .EffectQ, 1, 0)
                .Kekka_Kaisu = 0 : .KankiCnt0 = 0 : .KankiCnt = 0 : decNeedCnt = 0 : decCnt = 0
                If .Capacity <> 0 Then
                    .KankiCnt0 = .NeedQ / .Capacity
                    If gIni.intKankiCalc = 0 Then decCnt = Int(.EffectQ / .Capacity * 100) / 100 Else decCnt = CDecSafty(Format(.EffectQ / .Capacity, "0.00"))
                    .KankiCnt = decCnt
                    decNeedCnt = CdecMar2(.NeedQ / .Capacity) * If(decRate > 1, decRate, 1)
                    .Kekka_Kaisu = If(decNeedCnt > decCnt, 1, 0)
                End If
                SetHantei(frmMain.lblHantei1(intArea - 1), .Kekka_Kanki)
                SetHantei(frmMain.lblHantei2(intArea - 1), .Kekka_Kaisu)
                If intArea = intShow Then
                    frmMain.lblKyouyou.Text = "判定表示" & vbCrLf & "共用" & CStr(intArea)
                    frmMain.lblKanki_0.Text = Format(.NeedQ, "0.00")
                    frmMain.lblKanki_2.Text = Format(.EffectQ, "0.00")
                    SetHantei(frmMain.lblKanki_1, .Kekka_Kanki)
                    frmMain.lblVC_0.Text = If(.Capacity <> 0, Format(decNeedCnt, "0.00") & " 回/h", "")
                    frmMain.lblVC_1.Text = If(.Capacity <> 0, Format(decCnt, "0.00") & " 回/h", "")
                    SetHantei(frmMain.lblTekigou_0, .Kekka_Kaisu)
                    ' 排気 (EffectQ0) and 給気 (EffectQ1), as frmChgHinban names the grid's columns 16 and 18.
                    frmMain.lblVC_2.Text = Format(.EffectQ0, "0.00")
                    frmMain.lblVC_3.Text = Format(.EffectQ1, "0.00")
                    frmMain.lblTekigou_1.Text = If(.EffectQ0 <> 0, Format(.EffectQ1 / .EffectQ0 * 100, "0.0") & "%", "")
                End If
            End With
        Next intArea
    End Sub

    ' 適合 in black, 不適合 in red (as 007's list labels).
    Private Sub SetHantei(ByVal lbl As System.Windows.Forms.Label, ByVal decKekka As Decimal)
        lbl.ForeColor = If(decKekka = 1, System.Drawing.Color.Red, System.Drawing.Color.Black)
        lbl.Text = If(decKekka = 1, "不適合", "適合")
    End Sub
End Module
