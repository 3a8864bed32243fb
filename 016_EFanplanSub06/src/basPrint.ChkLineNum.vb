' Clears print buffers and works out how many lines one D_C1 record takes. Chk_LineNum returns 2
' plus the record's Buzai count. Both routines pass errors to ErrMsg, whose result decides whether
' to resume.
Option Strict Off
Option Explicit On
Imports C1.Win.C1FlexGrid
Imports VB = Microsoft.VisualBasic
Module basPrint

    Public Sub Buff_Cls(ByRef strBuf1 As String, ByRef strBuf2 As String)
        On Error GoTo Err_Renamed

        strBuf1 = ""
        strBuf2 = ""

        On Error GoTo 0
        Exit Sub
Err_Renamed:
        ' When ErrMsg returns True, execution resumes after the failing statement; otherwise the
        ' routine just exits.
        If ErrMsg(Err.Number, "Buff_Cls") Then
            On Error GoTo 0
            Resume Next
        End If
        On Error GoTo 0
    End Sub

    '-----------------------------------------------------------------------------------
    Public Function Chk_LineNum(ByRef intCnt As Short) As Short
        On Error GoTo Err_Renamed
        '######################################################################################
        Dim intLine As Short

        intLine = 1
        ' The base count is two lines.
        intLine = intLine + 1
        ' A zero or negative Buzai adds nothing, so the result stays 2.
        If D_C1(intCnt).Buzai > 0 Then
            ' Both branches add the same amount, so gintPrnSw does not change the count. For
            ' example, Buzai 3 gives 5.
            If gintPrnSw = 2 Then
                intLine = CShort(intLine + D_C1(intCnt).Buzai)
            Else
                intLine = CShort(intLine + D_C1(intCnt).Buzai)
            End If
        End If
        Chk_LineNum = intLine
        '######################################################################################
        On Error GoTo 0
        Exit Function
Err_Renamed:
        If ErrMsg(Err.Number, "Chk_LineNum") Then
            On Error GoTo 0
            Resume Next
        End If
        On Error GoTo 0
    End Function
End Module
