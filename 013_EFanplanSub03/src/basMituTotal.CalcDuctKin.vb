Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Partial Module basMituTotal

    '---------------------------------------------------------------------
    '   機能      :ダクト建込表の集計
    '   返り値    :なし
    '   機能説明  :
    '
    '   備考      :
    '---------------------------------------------------------------------

    Public Sub CalcDuctKin()
        '計算する金物無しの場合
        If frmDuctMitu.flexDuctList.Rows.Count = 2 Then
            ' Rows 0 and 1 sit above the data, so a count of 2 means there are no data rows. In
            ' that case the totals in row 1 are set to zero.
            frmDuctMitu.flexDuctList.Item(1, 7) = Format(0, "###,##0")
            frmDuctMitu.flexDuctList.Item(1, 9) = Format(0, "###,##0")
            frmDuctMitu.flexDuctList.Item(1, 11) = Format(0, "###,##0")
            Exit Sub
        End If

        Dim Row As Short
        Dim Kin1KinSum As Integer, Kin2KinSum As Integer, Kin3KinSum As Integer
        Kin1KinSum = 0
        Kin2KinSum = 0
        Kin3KinSum = 0
        '
        '各列の数量金額を求める
        For Row = 2 To frmDuctMitu.flexDuctList.Rows.Count - 1
            ' Data starts at row 2, below the total row. Only columns 7, 9 and 11 are totalled.
            If CLngSafty(frmDuctMitu.flexDuctList.Item(Row, 7)) <> 0 Then
                Kin1KinSum = Kin1KinSum + CLngSafty(frmDuctMitu.flexDuctList.Item(Row, 7))
            End If
            If CLngSafty(frmDuctMitu.flexDuctList.Item(Row, 9)) <> 0 Then
                Kin2KinSum = Kin2KinSum + CLngSafty(frmDuctMitu.flexDuctList.Item(Row, 9))
            End If
            If CLngSafty(frmDuctMitu.flexDuctList.Item(Row, 11)) <> 0 Then
                Kin3KinSum = Kin3KinSum + CLngSafty(frmDuctMitu.flexDuctList.Item(Row, 11))
            End If
        Next
        '各列合計の処理
        frmDuctMitu.flexDuctList.Item(1, 7) = Format(Kin1KinSum, "###,##0")
        ' "###,##0" shows 1234567 as "1,234,567" and zero as "0".
        frmDuctMitu.flexDuctList.Item(1, 9) = Format(Kin2KinSum, "###,##0")
        frmDuctMitu.flexDuctList.Item(1, 11) = Format(Kin3KinSum, "###,##0")

    End Sub
End Module
