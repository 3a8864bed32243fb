Option Strict Off
Option Explicit On

' TEMPORARY (007 helper, session 2): until 020's P-Q duct routines are linkable; remove then.
Partial Module basSpline
    Public mintPQDuctMode As Short = 0
    Public Sub CalcDuctPipe(ByRef intMode As Short, ByRef intRASA As Short, ByRef sngQ0 As Single, ByRef sngP1 As Single)
    End Sub
    Public Sub CalcDuctPipeMulti(ByRef intMode As Short, ByRef intRASA As Short, ByRef sngQ0 As Single, ByRef sngP1 As Single)
    End Sub
End Module
