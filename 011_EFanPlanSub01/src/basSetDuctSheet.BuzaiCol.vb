Option Strict Off
Option Explicit On

Partial Module basSetDuctSheet
    ' flexBuzai の列 (ReadBuzaiData が BuzaiIndex の列に入れる)
    Public Enum BUZAI_Col As Integer
        BuzaiID = basSetDuctA.BuzaiIndex.BuzaiID
        Hinban = basSetDuctA.BuzaiIndex.Hinban
    End Enum
End Module
