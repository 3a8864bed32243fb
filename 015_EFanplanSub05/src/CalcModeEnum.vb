Option Strict Off
Option Explicit On

Module basCalcMode
    ' mintCalcMode: 1 = 新規, 2 = 編集 (frmKankiSub04 tests mintCalcMode = 1 for a new room).
    Public Enum CalcModeEnum
        NewMode = 1
        EditMode = 2
    End Enum
End Module
