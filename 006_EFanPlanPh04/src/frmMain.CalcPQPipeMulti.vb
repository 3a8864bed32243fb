Option Strict Off
Option Explicit On

Partial Public Class frmMain
    ''' <summary>Duct P-Q of a row with several branches (tblDuctPipeMulti): frmHinPQDuctMulti recalculates it.</summary>
    Public Sub CalcPQPipeMulti(ByVal intRow As Short)
        gintHinbanSw = 0
        flexSelect.Row = intRow
        frmHinPQDuctMulti.ShowDialog()
        frmHinPQDuctMulti.Dispose()
    End Sub
End Class
