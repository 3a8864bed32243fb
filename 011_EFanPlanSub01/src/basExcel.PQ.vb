Option Strict Off
Option Explicit On

Partial Module basExcel
    ' HorizontalAlignment 右詰め (Excel の定数値)
    Public Const xlRight As Integer = -4152

    ' gintPQ_NG の値 (0 = 問題なし)。判定風量と PQ 風量が合わないと プレ排出 が立ち、
    ' 010 には SUB01.DAT の -999 で返る (gintPQ_NG = 1 の判定と同じ値)
    Public Enum PQ_NGKIND As Short
        プレ排出 = 1
    End Enum

    ' flexSystem2 (HontaiIndex の列) から読むダクト記号: 品番 + 付加品番 (basExcel.KankiCalcPrintDuct4 と同じ組)
    Public Enum drtIndex As Integer
        drsNAME = basSetDuctA.HontaiIndex.ProductNo
        drsEquipHyouzi = basSetDuctA.HontaiIndex.AddHinban
    End Enum
End Module
