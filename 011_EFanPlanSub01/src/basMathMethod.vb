''' <summary>
''' Loads the rows of table tblMath_Method, ordered by ID, into the module-level array tblMathMethod
''' through the shared command gcmd and reader gdbRD, which must be ready on an open connection
''' before SetMathMethod is called.
''' </summary>
Module basMathMethod
    Public Structure MathMethod
        Dim ID As Short
        Dim Method As Short     'メソッド
        Dim PositionS As Short  '位置
    End Structure
    ''' <summary>
    ''' Bound 4 gives five slots, 0 to 4; a sixth row would raise IndexOutOfRangeException.
    ''' </summary>
    Public tblMathMethod(4) As MathMethod
    Sub SetMathMethod()
        Dim boolSt As Boolean = False
        Dim v2, t2 As Short
        Dim cntRec As Short = 0
        Dim strSheet As String
        Dim sName As String = ""
        Dim strkey As String
        strkey = ""
        t2 = 0
        v2 = 0
        strSheet = "tblMath_Method"
        ' Ordering by ID sets each row's slot by ID order, so the lowest ID goes to slot 0.
        gcmd.CommandText = "select * from " & strSheet & " ORDER BY ID"
        gdbRD = gcmd.ExecuteReader
        If gdbRD.HasRows = True Then
            Do While gdbRD.Read
                'データー取得
                tblMathMethod(v2).ID = gdbRD.Item("ID")
                tblMathMethod(v2).Method = gdbRD.Item("Method")
                tblMathMethod(v2).PositionS = gdbRD.Item("PositionS")
                v2 = v2 + 1
            Loop
        End If
        ' Closed whether or not rows came back, freeing gdbRD for the next query.
        gdbRD.Close()
    End Sub

End Module
