''' <summary>
''' Reads every row of tblMath_Method in ID order into the shared tblMathMethod array, using the
''' shared gcmd command and gdbRD reader.
''' </summary>
Module basMathMethod
    ''' <summary>
    ''' Five slots, indexes 0 to 4, filled from 0 in row order.
    ''' </summary>
    Public tblMathMethod(4) As MathMethod

    Public Structure MathMethod
        Dim ID As Int16
        Dim Method As Int16
        Dim PositionS As Int16
    End Structure

    Public Sub SetMathMethod()

        Dim TMPx As Int16 = 0

        Dim FirstStart As Boolean = False

        Dim sql As String
        Dim i As Int16
        Dim j As Int16

        Dim tblMethodx As String = ""
        Dim tblMath_Methodx As String = ""

        sql = ""
        i = 0
        j = 0

        tblMath_Methodx = "tblMath_Method"

        'Load tblMath_Method

        gcmd.CommandText = "select * from " & tblMath_Methodx & " ORDER BY ID"


        gdbRD = gcmd.ExecuteReader

        ' With no rows, the array keeps whatever it held before.
        If Not gdbRD.HasRows Then GoTo L1

        While (gdbRD.Read())
            tblMathMethod(j).ID = CShort(gdbRD.Item("ID"))
            tblMathMethod(j).Method = CShort(gdbRD.Item("Method"))
            tblMathMethod(j).PositionS = CShort(gdbRD.Item("PositionS"))
            j = j + 1
        End While

L1:
        ' Reached on both paths, so the reader is always closed.
        gdbRD.Close()

    End Sub

End Module
