' Computes print-layout values: one routine empties two caller-owned text buffers, the other
' counts the print lines that entry intCnt of D_C1 needs.
Option Strict Off
Option Explicit On

Imports C1.Win.C1FlexGrid
Partial Module basPrint

    ''' <summary>
    ''' Both strings are ByRef, so the caller's own variables are reset.
    ''' </summary>
    Public Sub Buff_Cls(ByRef strBuf1 As String, ByRef strBuf2 As String)

        On Error GoTo ErrHandle

        strBuf1 = ""
        strBuf2 = ""
        Exit Sub

ErrHandle:
        If ErrMsg(Err.Number, "Buff_Cls") Then
            Resume Next
        End If
    End Sub
    Public Function Chk_LineNum(ByRef intCnt As Short) As Short

        On Error GoTo ErrHandle

        Dim intLines As Short

        intLines = 1
        intLines = intLines + 1
        ' Zero or negative Buzai adds nothing, so the count stays at 2; Buzai 3 gives 2 + 3 = 5
        ' lines.
        If D_C1(intCnt).Buzai > 0 Then
            If gintPrnSw = ePrn_Kbn.PrnSw_Excel Then 'Excelファイルの場合は１行ずつ印字する
                intLines = intLines + D_C1(intCnt).Buzai '部材毎に１行分となる
            Else
                intLines = intLines + D_C1(intCnt).Buzai
            End If
        End If
        Chk_LineNum = intLines

        Exit Function

ErrHandle:
        ' If ErrMsg returns False, the function ends and returns 0.
        If ErrMsg(Err.Number, "Chk_LineNum") Then
            Resume Next
        End If

    End Function
End Module
