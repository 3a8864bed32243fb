Module basMathMethod
    'Phương pháp phân bổ
    Structure MathMethod
        Dim ID As Short        'ID
        Dim Method As Short    'Phân bổ theo bubble sort(1) hay divited and conquer(2) hay đồng thời(3)
        Dim PositionS As Short    'Vị trí trên spreadsheet
    End Structure
    ''' <summary>
    ''' Bound 4 gives five slots, indices 0 to 4; rows fill them in ascending ID order.
    ''' </summary>
    Public tblMathMethod(4) As MathMethod 'Biến cấu trúc tblMathMethod dùng để đưa vào ListBox
    Public Sub SetMathMethod()
        Dim bolNew As Boolean = False
        Dim mSqlStr As String, ID As Short = 0, StrID As String = "", mStrCaption As String = ""
        Dim mK As Short = 0, mMethod As Short = 0

        mSqlStr = "tblMath_Method"
        gcmd.CommandText = "select * from " & mSqlStr & " ORDER BY ID"
        gdbRD = gcmd.ExecuteReader
        ' An empty table leaves earlier array contents unchanged; the reader is still closed
        ' before leaving.
        If Not gdbRD.HasRows Then
            gdbRD.Close()
            Exit Sub
        End If
        'Nếu đã tồn tại các giá trị trong db
        Do While gdbRD.Read
            tblMathMethod(mK).ID = gdbRD("ID")
            tblMathMethod(mK).Method = gdbRD("Method")
            tblMathMethod(mK).PositionS = gdbRD("PositionS")
            mK += 1
        Loop
        gdbRD.Close()

    End Sub

End Module
