' Computes, for one row of frmMain.flexSelect, a rate and a quantity derived from it. The VentChk
' setting read from tblBukken decides the rate. When VentChk is 1, the rate in column 11 is
' replaced by a value picked from bands of column 8; otherwise column 11 is used unchanged. The
' rate is written to column 44. Columns 7 and 8 are multiplied, passed through fRound_Cap twice
' with the rate, and the result is written to column 14.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic

Imports System

Partial Module basReadRoomDataSen
    ''' <summary>
    ''' Values count up from GroupNo = 0, so chk is 18.
    ''' </summary>
    Public Enum AutoHinCode
        GroupNo = 0
        GroupName
        RecNo
        ButtonNo
        ButtonName
        Code1
        Limited_flg
        Class_flg
        RoomNo
        OrderNo
        RelationNo
        Action_flg
        Floor_flg
        Judge_flg
        Hinban
        addPN
        Hinban_SA
        flgSW
        chk
    End Enum
    '----------------------------------------------------------------------
    '　換気システムの場合の計算台数の算出
    '----------------------------------------------------------------------
    Public Sub CalcNeedQforflexSelect(ByVal intRow As Short)
        Dim curNeedQ As Decimal
        Dim curCap As Decimal
        Dim curVal As Decimal
        Dim curVal01 As Decimal
        Dim curVal02 As Decimal
        Dim curVal03 As Decimal
        Dim wVentSystem As Short

        ' VentChkがTrueの時、換気システムとする。

        wVentSystem = 0

        gcmd.CommandText = "select * from tblBukken "
        gdbRD = gcmd.ExecuteReader
        ' Every row is read and each one overwrites wVentSystem, so the last row's VentChk decides
        ' the mode; an empty value, or no rows, gives 0.
        Do While gdbRD.Read = True
            If gdbRD.Item("VentChk").ToString = "" Then
                wVentSystem = 0
            Else
                wVentSystem = CIntSafty(CStr(gdbRD.Item("VentChk")))
            End If
        Loop
        ' Close the shared reader so gcmd can run another command later.
        gdbRD.Close()

        curNeedQ = frmMain.flexSelect.Item(intRow, 11)

        If wVentSystem = 1 Then
            ' 特注の換気システム機
            ' 能力と風速で、機種が決まる。
            curCap = frmMain.flexSelect.Item(intRow, 8)

            ' Only exact matches of 0.3, 0.5 or 0.7 are handled; any other rate leaves curVal at
            ' 0. For example, rate 0.5 with column 8 at 4.2 gives 0.3, because 4.2 is not below
            ' 3.9 but is below 5.8.
            Select Case curNeedQ
                Case 0.3
                    If curCap < 3.5 Then
                        curVal = 0.3
                    ElseIf curCap < 6.9 Then
                        curVal = 0.2
                    ElseIf curCap < 13.8 Then
                        curVal = 0.1
                    Else
                        curVal = 0.05
                    End If
                Case 0.5
                    If curCap < 2.9 Then
                        curVal = 0.5
                    ElseIf curCap < 3.9 Then
                        curVal = 0.4
                    ElseIf curCap < 5.8 Then
                        curVal = 0.3
                    ElseIf curCap < 11.5 Then
                        curVal = 0.2
                    Else
                        curVal = 0.1
                    End If
                Case 0.7
                    If curCap < 2.7 Then
                        curVal = 0.7
                    ElseIf curCap < 3.3 Then
                        curVal = 0.6
                    ElseIf curCap < 4.1 Then
                        curVal = 0.5
                    ElseIf curCap < 5.4 Then
                        curVal = 0.4
                    ElseIf curCap < 8.1 Then
                        curVal = 0.3
                    ElseIf curCap < 16.1 Then
                        curVal = 0.2
                    Else
                        curVal = 0.1
                    End If
            End Select
        Else
            ' 汎用のビルの時
            curVal = curNeedQ
        End If
        ' ...29/06/13
        frmMain.flexSelect.Item(intRow, 44) = curVal
        ' ...29/06/13 >
        curVal01 = CDecSafty(frmMain.flexSelect.Item(intRow, 7))
        curVal02 = CDecSafty(frmMain.flexSelect.Item(intRow, 8))
        ' Column 7 times column 8 (for example 2 × 3 = 6) is passed to fRound_Cap with mode 0.
        curVal03 = fRound_Cap(0, CDec((curVal01 * curVal02)))

        curNeedQ = curVal
        ' That result times the chosen rate (for example 6 × 0.3 = 1.8) is passed to fRound_Cap
        ' with mode 1.
        curVal = fRound_Cap(1, CDec(curVal03 * curNeedQ))
        frmMain.flexSelect.Item(intRow, 14) = curVal

    End Sub
End Module
