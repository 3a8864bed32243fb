Option Strict Off
Option Explicit On

Public Partial Class frmPropT

    ' Columns of frmMain's grids under the names this dialog uses.
    Private Enum setBuzai
        BuzaiID = BuzaiIndex.BuzaiID
        Hinban = BuzaiIndex.Hinban
        Dsize = BuzaiIndex.Dsize
    End Enum

    Private Enum setSystem
        BuzaiID = HontaiIndex.BuzaiID
    End Enum

    ' flexSymbol (basZumen.SymbolIdx): the row is found by symbol, code and group.
    Private Enum setSymbol
        Sub_Height_Flg = SymbolIdx.Groop
        Sub_Kaizyo = SymbolIdx.Code
        Sub_Dsize = SymbolIdx.Symbol
        Sub_Kiki = SymbolIdx.Name
    End Enum

End Class
