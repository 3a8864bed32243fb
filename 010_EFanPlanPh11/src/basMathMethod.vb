' Loads the calculation-method table into the shared tblMathMethod array, one entry per row of
' tblMath_Method in ID order, through the shared gcmd and gdbRD.
Option Strict Off
Option Explicit On 

Imports Microsoft.VisualBasic.FileIO
Module basMathMethod

    Public Structure MathMethod
        Dim ID As Short
        Dim Method As Short
        Dim PositionS As Short
    End Structure

    ''' <summary>
    ''' The bounds are 0 to 4, so five rows fit; reading a sixth row would pass the upper bound and
    ''' raise an exception.
    ''' </summary>
    Public tblMathMethod(4) As MathMethod

    Public Sub SetMathMethod()
        Dim FlgHit As Boolean = False
        Dim i As Short
        Dim RollCd As Short = 0
        Dim strAnswer As String = ""
        Dim strItem As String = ""
        Dim DanSt As Short
        Dim tblName As String

        '--DB データ採用-------------------
        DanSt = 0
        i = 0

        tblName = "tblMath_Method"

        gcmd.CommandText = "select * from " & tblName & " ORDER BY ID"
        gdbRD = gcmd.ExecuteReader
        ' On an empty table the array keeps its previous contents.
        If gdbRD.HasRows = False Then
        Else
            Do While gdbRD.Read
                tblMathMethod(i).ID = gdbRD.Item("ID")
                tblMathMethod(i).Method = gdbRD.Item("Method")
                tblMathMethod(i).PositionS = gdbRD.Item("PositionS") '計算位置
                i += 1
            Loop


        End If
        gdbRD.Close()
    End Sub
End Module
