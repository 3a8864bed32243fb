' Declares public module-level ID numbers and flags, shared as state by all code in the program.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Imports System.Math
Imports VB = Microsoft.VisualBasic

Partial Module basSetDuctA

    Public mintStartHontaiID As Short      '本体開始番号
    Public mintHontaiID As Short           '本体番号
    Public mintBuzaiID As Short            '部材番号
    ''' <summary>
    ''' These initializers run once, so both flags keep whatever value callers last assigned.
    ''' </summary>
    Public gintSecondCalc As Short = 0 '2次計算フラグ
    Public mintSizeRev As Short = 0

End Module
