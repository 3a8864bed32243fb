Option Strict Off
Option Explicit On

Partial Class frmMain
    ' Read on frmMain by 020's pipe-duct P-Q forms linked with basPqPrint (frmHinPQDuct, frmHinPQDuctMulti); not shown.
    Friend flexSelect As New C1.Win.C1FlexGrid.C1FlexGrid
    Friend flexOther As New C1.Win.C1FlexGrid.C1FlexGrid
End Class
