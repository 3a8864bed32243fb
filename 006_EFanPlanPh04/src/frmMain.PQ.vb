Option Strict Off
Option Explicit On

Partial Class frmMain
    ' Read on frmMain by the P-Q modules linked from 020 (basSpline, basPqPrintSpline.3, basDuctCalc.PQ); not shown.
    Friend lblHinban As New System.Windows.Forms.Label
    Friend flexRA As New C1.Win.C1FlexGrid.C1FlexGrid
    Friend picPQ As New System.Windows.Forms.PictureBox
    Friend flexSystem2 As New C1.Win.C1FlexGrid.C1FlexGrid
End Class
