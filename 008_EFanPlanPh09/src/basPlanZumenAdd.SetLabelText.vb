' Builds the label texts at indexes 0 to 15 for the customer plan drawing and report from the open
' project database. It totals room areas and volumes from tblRoom, equipment power, airflow and
' prices from tblHinban, and material prices from tblBuzai, then reads the plan name from tblPlan.
' One OleDbCommand on gcnDatabase is reused for every query, and each reader is closed before the
' next ExecuteReader.
Option Strict Off
Option Explicit On

' SetLabelText, kept apart from the rest of basPlanZumenAdd so that 010 can build it too (009 and 010 link
' this file).
Partial Module basPlanZumenAdd

    '*******************************************************
    ' 機能：客先用プラン図・帳票のラベル文字(0～15)を物件DBから作る（呼び元の欄見出しどおり）
    '       0 システム価格(24h換気機器＋部材) 1 トータル価格(全機器＋部材) 2 電源周波数 3 消費電力(W)
    '       4 電気代/月(円) 5 換気方式 7 管理番号 8 延床面積 9 平均天井高 10 換気対象面積
    '       11 設計換気回数 12 設計換気量 13 比消費電力 14 消費電力合計 15 風量合計
    '       24h換気機器は tblHinban の KikiType=0、価格は税抜(gIni.intTaxFlg=1)か税込(gIni.intTax %)
    '*******************************************************
    Public Sub SetLabelText(ByRef strLabel() As String)
        Dim cmd As New OleDb.OleDbCommand
        Dim rd As OleDb.OleDbDataReader
        Dim dblArea, dblCapa, dblVentArea, dblVentCapa As Double
        Dim dblPower, dblQ, dblSystem, dblTotal, dblTax As Double

        ' A shorter array is grown to index 15 and keeps its contents, while a longer one is left
        ' as it is. Index 6 is never written here, so it keeps whatever the caller put there.
        If UBound(strLabel) < 15 Then ReDim Preserve strLabel(15)
        cmd.Connection = gcnDatabase

        '部屋：延床面積・容積、換気対象（換気回数のある部屋）の面積・容積
        cmd.CommandText = "select RoomArea, RoomCapacity, Ventilation from tblRoom WHERE ZumenID<9"
        rd = cmd.ExecuteReader
        Do While rd.Read
            dblArea = dblArea + CDblSafty(rd("RoomArea").ToString)
            dblCapa = dblCapa + CDblSafty(rd("RoomCapacity").ToString)
            ' Only rooms whose Ventilation is above zero count toward the ventilated area and
            ' volume behind labels 10 and 11.
            If CDblSafty(rd("Ventilation").ToString) > 0 Then
                dblVentArea = dblVentArea + CDblSafty(rd("RoomArea").ToString)
                dblVentCapa = dblVentCapa + CDblSafty(rd("RoomCapacity").ToString)
            End If
        Loop
        rd.Close()

        '機器：24h換気機器の消費電力・風量と価格、全機器の価格
        cmd.CommandText = "select KikiType, Daisu, CalcQ, Power, Tanka from tblHinban"
        rd = cmd.ExecuteReader
        Do While rd.Read
            If CIntSafty(rd("KikiType").ToString) = 0 Then
                dblPower = dblPower + CDblSafty(rd("Power").ToString) * CIntSafty(rd("Daisu").ToString)
                ' Airflow is added once per row, while power and prices are multiplied by Daisu.
                dblQ = dblQ + CDblSafty(rd("CalcQ").ToString)
                dblSystem = dblSystem + CDblSafty(rd("Tanka").ToString) * CIntSafty(rd("Daisu").ToString)
            End If
            dblTotal = dblTotal + CDblSafty(rd("Tanka").ToString) * CIntSafty(rd("Daisu").ToString)
        Loop
        rd.Close()

        '部材（ダクト等）は両方の価格に入る
        cmd.CommandText = "select Daisu, Tanka from tblBuzai"
        rd = cmd.ExecuteReader
        Do While rd.Read
            dblSystem = dblSystem + CDblSafty(rd("Tanka").ToString) * CIntSafty(rd("Daisu").ToString)
            dblTotal = dblTotal + CDblSafty(rd("Tanka").ToString) * CIntSafty(rd("Daisu").ToString)
        Loop
        rd.Close()

        '換気方式（プラン名）
        strLabel(5) = ""
        cmd.CommandText = "select PlanName from tblPlan"
        rd = cmd.ExecuteReader
        ' Only the first plan row is read. With no rows, label 5 stays empty.
        If rd.Read Then strLabel(5) = rd("PlanName").ToString
        rd.Close()

        dblTax = 1
        ' With intTax 10 the factor is 1.1, so a system sum of 123456.7 gives Int(135802.37) =
        ' 135802, shown as "135,802円". Int drops the fraction.
        If gIni.intTaxFlg <> 1 Then dblTax = 1 + gIni.intTax / 100
        strLabel(0) = Format(Int(dblSystem * dblTax), "#,##0") & "円"
        strLabel(1) = Format(Int(dblTotal * dblTax), "#,##0") & "円"
        strLabel(2) = L_W.Hz & "Hz"
        strLabel(3) = Format(dblPower, "0.0")
        ' 電気代/月 = 電気代単価 × 消費電力(kW) × 720時間
        strLabel(4) = Format(gIni.sngRunCost * dblPower / 1000 * 720, "#,##0")
        strLabel(7) = L_W.KanriNo
        strLabel(8) = Format(dblArea, "0.00") & "㎡"
        strLabel(9) = ""
        ' Guards against division by zero. A volume of 240 over 100 ㎡ shows "2.40m".
        If dblArea > 0 Then strLabel(9) = Format(dblCapa / dblArea, "0.00") & "m"
        strLabel(10) = Format(dblVentArea, "0.00") & "㎡"
        ' 設計換気回数 = 設計換気量 / 換気対象容積
        strLabel(11) = ""
        ' For example, 120 m3/h over 240 m3 of ventilated volume gives 0.50回/h. With no ventilated
        ' volume the label stays empty.
        If dblVentCapa > 0 Then strLabel(11) = Format(dblQ / dblVentCapa, "0.00") & "回/h"
        strLabel(12) = Format(dblQ, "0.0") & "m3/h"
        strLabel(13) = ""
        If dblQ > 0 Then strLabel(13) = Format(dblPower / dblQ, "0.000")
        strLabel(14) = Format(dblPower, "0.0")
        strLabel(15) = Format(dblQ, "0.0")
    End Sub
End Module
