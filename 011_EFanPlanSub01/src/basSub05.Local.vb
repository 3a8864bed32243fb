' Rebuilds the local-ventilation equipment grid from frmMain.flexLocal, one output row for each
' local row whose unit ID (column 0) is found in frmMain.flexSystem2. Each kept row copies the
' local columns, then takes the product number from flexSystem2 and the floor and room name from
' flexBuzai.
Option Strict Off
Option Explicit On

Partial Module basSub05

    ''' <summary>
    ''' 局所換気の機器表 (flexLocalKiki) を局所リスト (flexLocal, tblLocalKanki の行) から作る。
    ''' flexLocal の列 0.. (HontID, RASA, TanNo, BuzaiID, CalcQ1, ...) は LocalKikiIndex.HontID からの列へ、
    ''' 系統の品番は flexSystem2、階・室名は flexBuzai から。本体の無い行は入れない。
    ''' </summary>
    Public Sub Local_LocalLkiki(ByVal objTargetLocalKiki As C1.Win.C1FlexGrid.C1FlexGrid)
        Dim intRowLocal As Short
        Dim intRow As Short
        Dim intRowSystem2 As Short
        Dim intRowBuzai As Short
        Dim k As Short

        ' Cutting to one row keeps the header and drops rows from any earlier call, so each call
        ' rebuilds the grid.
        objTargetLocalKiki.Rows.Count = 1
        ' 列は LocalKikiIndex の数 + 小計 1 列
        If objTargetLocalKiki.Cols.Count < [Enum].GetNames(GetType(LocalKikiIndex)).Length + 1 Then
            objTargetLocalKiki.Cols.Count = [Enum].GetNames(GetType(LocalKikiIndex)).Length + 1
        End If

        For intRowLocal = 1 To frmMain.flexLocal.Rows.Count - 1
            ' The ID is turned into integer text and searched as a full match from row 1; -1 means
            ' no unit, so the row is skipped.
            intRowSystem2 = frmMain.flexSystem2.FindRow(CStr(CIntSafty(frmMain.flexLocal.Item(intRowLocal, 0))), 1, HontaiIndex.HontID, False, True, False)
            If intRowSystem2 <> -1 Then
                objTargetLocalKiki.Rows.Count += 1
                intRow = objTargetLocalKiki.Rows.Count - 1

                ' Copies 21 columns in order, so target column HontID+3 gets flexLocal column 3;
                ' both grids must keep this order.
                For k = 0 To 20
                    objTargetLocalKiki.Item(intRow, LocalKikiIndex.HontID + k) = frmMain.flexLocal.Item(intRowLocal, k)
                Next

                objTargetLocalKiki.Item(intRow, LocalKikiIndex.ProductNo) = Trim(frmMain.flexSystem2.Item(intRowSystem2, HontaiIndex.ProductNo))
                ' RA / SA (室の系統)
                objTargetLocalKiki.Item(intRow, LocalKikiIndex.Kubun) = Trim(frmMain.flexLocal.Item(intRowLocal, 1))
                objTargetLocalKiki.Item(intRow, LocalKikiIndex.室系統) = Trim(frmMain.flexLocal.Item(intRowLocal, 1))

                ' When the BuzaiID in column 3 is not found, Floor and RoomName stay empty.
                intRowBuzai = frmMain.flexBuzai.FindRow(CStr(CIntSafty(frmMain.flexLocal.Item(intRowLocal, 3))), 1, BuzaiIndex.BuzaiID, False, True, False)
                If intRowBuzai <> -1 Then
                    objTargetLocalKiki.Item(intRow, LocalKikiIndex.Floor) = Trim(frmMain.flexBuzai.Item(intRowBuzai, BuzaiIndex.FloorName))
                    objTargetLocalKiki.Item(intRow, LocalKikiIndex.RoomName) = Trim(frmMain.flexBuzai.Item(intRowBuzai, BuzaiIndex.RoomName))
                End If
            End If
        Next

    End Sub

End Module
