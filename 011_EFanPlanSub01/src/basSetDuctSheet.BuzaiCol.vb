Option Strict Off
Option Explicit On

Partial Module basSetDuctSheet
    ' flexBuzai の列 (ReadBuzaiData が BuzaiIndex の列に入れる)
    Public Enum BUZAI_Col As Integer
        BuzaiID = basSetDuctA.BuzaiIndex.BuzaiID
        Hinban = basSetDuctA.BuzaiIndex.Hinban
        ' GetBuzaiHinban reads the summing kind ("R"/"RT"); no loader fills it, the next free column
        SyukeiID = basSetDuctA.BuzaiIndex.AppHight + 1
    End Enum
End Module
