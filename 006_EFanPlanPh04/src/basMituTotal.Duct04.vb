Option Strict Off
Option Explicit On

Partial Module basMituTotal
    ''' <summary>1 when the project already holds duct estimate rows (tblBuzaiK RoomID 310/311), else 0.</summary>
    Public Function isDuctMitu() As Short
        isDuctMitu = 0
        gcmd.CommandText = "select count(*) from tblBuzaiK WHERE (RoomID=310 Or RoomID=311) AND Syu>0"
        If CIntSafty(gcmd.ExecuteScalar() & "") > 0 Then isDuctMitu = 1
    End Function

    ''' <summary>Builds the duct combination list of frmDuctMitu from the registered duct parts.</summary>
    Public Sub SetDuctMituNon()
        Call SetDuctMitu()
    End Sub
End Module
