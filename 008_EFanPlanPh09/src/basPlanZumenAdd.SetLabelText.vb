Option Strict Off
Option Explicit On

' SetLabelText, kept apart from the rest of basPlanZumenAdd so that 010 can build it too (009 and 010 link
' this file). Cut unchanged from basPlanZumenAdd.vb.
Partial Module basPlanZumenAdd

    '*******************************************************
    ' 機能：客先用プラン図のコスト説明ラベルの文字(0～15)を作る
    '       どの部分にも無く、価格・ランニングコストの出所が分からないので、文字は入れない（呼び元は空欄で描く）
    '*******************************************************
    Public Sub SetLabelText(ByRef strLabel() As String)
    End Sub
End Module
