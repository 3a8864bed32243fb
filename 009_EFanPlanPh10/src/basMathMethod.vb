''' <summary>
''' Loads the method settings table into the five-slot tblMathMethod array, one entry per row, in ID
''' order.
''' </summary>
Module basMathMethod
    ''' <summary>
    ''' Upper bound 4 gives five slots, indices 0 to 4.
    ''' </summary>
    Public tblMathMethod(4) As MathMethod
    Public Structure MathMethod
        Dim ID As Short
        Dim Method As Short
        Dim PositionS As Short
    End Structure
    Public Sub SetMathMethod()
        Dim blnTableExist As Boolean
        blnTableExist = False

        Dim intTableSU As Short = 0
        Dim sTableName As String
        Dim i As Short
        Dim j As Short
        Dim strZenso0 As String
        Dim strZenso1 As String

        strZenso0 = ""
        strZenso1 = ""
        j = 0
        i = 0

        sTableName = "tblMath_Method"

        gcmd.CommandText = "select * from " & sTableName & " ORDER BY ID"

        gdbRD = gcmd.ExecuteReader
        If gdbRD.HasRows = False Then
            'レコードがない場合
        Else
            'レコードがある場合は読込み
            While gdbRD.Read()
                ' Rows fill consecutive slots from 0, and slots past the row count keep their
                ' earlier contents.
                tblMathMethod(i).ID = gdbRD("ID")
                tblMathMethod(i).Method = gdbRD("Method")
                tblMathMethod(i).PositionS = gdbRD("PositionS")
                i = i + 1
            End While
        End If
        'クローズ
        gdbRD.Close()

    End Sub
End Module
