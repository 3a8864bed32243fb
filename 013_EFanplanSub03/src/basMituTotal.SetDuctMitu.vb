' Copies the stored duct lines from rooms 310 and 311 of tblBuzaiK into the duct list grid in
' RoomID then Syu order, records the last row in intLEnd, then leaves the totals to CalcDuctKin.
Option Strict Off
Option Explicit On

Partial Module basMituTotal

    ''' <summary>
    ''' ダクト品番組合せの表 (frmDuctMitu.flexDuctList) を、登録済みのダクト部材 (tblBuzaiK の
    ''' RoomID 310/311) から作る。数量と金額は前回設定値 (8/9) と修正入力値 (10/11) に入る。
    ''' Get_HyousiData が mintDuctCalcSw = 1 のときに呼ぶ (013 自身はこのフラグを立てない)。
    ''' </summary>
    Public Sub SetDuctMitu()
        Dim intRow As Short

        On Error GoTo ERRORHANDLER

        If frmDuctMitu.flexNeedLen.Cols.Count <> 19 Then
            Call frmDuctMitu.InitiailizeControl()
        End If
        ' Cutting the grid to two rows drops earlier data but keeps the two leading rows, so data
        ' rows start at index 2.
        frmDuctMitu.flexDuctList.Rows.Count = 2

        gcmd.CommandText = "select * from tblBuzaiK WHERE (RoomID=310 Or RoomID=311) AND Syu>0 ORDER BY RoomID,Syu"
        gdbRD = gcmd.ExecuteReader
        Do While gdbRD.Read
            intRow = frmDuctMitu.flexDuctList.Rows.Count
            frmDuctMitu.flexDuctList.Rows.Count = intRow + 1
            frmDuctMitu.flexDuctList.Item(intRow, 1) = gdbRD("HinbanB").ToString
            frmDuctMitu.flexDuctList.Item(intRow, 2) = gdbRD("HinName").ToString
            frmDuctMitu.flexDuctList.Item(intRow, 3) = CLngSafty(gdbRD("Tanka").ToString)
            frmDuctMitu.flexDuctList.Item(intRow, 4) = CSngSafty(gdbRD("Dlen").ToString)
            frmDuctMitu.flexDuctList.Item(intRow, 8) = CIntSafty(gdbRD("Daisu").ToString)
            ' The amount is price times quantity, so 1200 and 3 show as 3,600.
            frmDuctMitu.flexDuctList.Item(intRow, 9) = Format(CLngSafty(gdbRD("Tanka").ToString) * CIntSafty(gdbRD("Daisu").ToString), "###,##0")
            frmDuctMitu.flexDuctList.Item(intRow, 10) = frmDuctMitu.flexDuctList.Item(intRow, 8)
            frmDuctMitu.flexDuctList.Item(intRow, 11) = frmDuctMitu.flexDuctList.Item(intRow, 9)
        Loop
        gdbRD.Close()
        ' intLEnd is the last row index, or 1 when no duct lines exist.
        intLEnd = frmDuctMitu.flexDuctList.Rows.Count - 1

        Call CalcDuctKin()
        Exit Sub

ERRORHANDLER:
        ' The next statement runs only when ErrMsg returns True. Otherwise the sub ends.
        If ErrMsg(Err.Number, "SetDuctMitu") Then
            Resume Next
        End If
    End Sub

End Module
