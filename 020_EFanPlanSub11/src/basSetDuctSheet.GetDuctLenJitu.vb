Option Strict Off
Option Explicit On

Partial Module basSetDuctSheet
    '---------------------------------------------------------------------
    '   機能      : ダクト実長取得 (chkAirSetuzoku)
    '   返り値    : 部材から続くダクトの実長 (flexBuzai の DlenZ 列を GetDuctP の intSw = 1 で合計)
    '---------------------------------------------------------------------
    Public Function GetDuctLenJitu(ByVal intBuzaiID As Short, ByVal intSubNo As Short) As Single
        Dim sngLen As Single = 0
        Dim intDpos As Short = 0

        Call GetDuctP(intBuzaiID, intSubNo, "R", sngLen, intDpos, 1)
        GetDuctLenJitu = sngLen
    End Function
End Module
