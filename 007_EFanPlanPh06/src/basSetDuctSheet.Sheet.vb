Option Strict Off
Option Explicit On

Partial Module basSetDuctSheet

    ''' <summary>
    ''' The duct sheet (frmMain.flexRA) of one unit and side (SelectRASA 0 exhaust RA, else supply
    ''' SA): row 1 the unit, then one row per part met going out from the unit's ports of that side
    ''' along the connections (flexPoint AiteID), first branch first, to the terminal. Columns: 0 part
    ''' ID, 1 symbol, 2 part number (3 fixed columns).
    ''' </summary>
    Public Sub SetDuctSheet(ByVal intBuzaiID As Integer, ByVal strKey As String)
        Dim strSide As String
        Dim colDone As New Collection
        Dim intCur As Integer
        Dim intPrev As Integer
        Dim intNext As Integer
        Dim i As Integer

        strSide = IIf(SelectRASA = 0, "RA", "SA")
        With frmMain.flexRA
            .Rows.Count = 1
            .Cols.Count = 4
            .Cols.Fixed = 3
            AddSheetRow(intBuzaiID)
            colDone.Add(intBuzaiID, CStr(intBuzaiID))

            ' The first port of the unit on this side that leads somewhere.
            intNext = 0
            For i = 1 To frmMain.flexPoint.Rows.Count - 1
                If CLngSafty(CStr(frmMain.flexPoint.Item(i, PointIndex.BuzaiID) & "")) = intBuzaiID _
                   And Trim(CStr(frmMain.flexPoint.Item(i, PointIndex.SR) & "")) = strSide Then
                    intNext = CLngSafty(CStr(frmMain.flexPoint.Item(i, PointIndex.AiteID) & ""))
                    If intNext <> 0 And intNext <> 9999 Then Exit For
                    intNext = 0
                End If
            Next i

            intPrev = intBuzaiID
            Do While intNext <> 0 And intNext <> 9999
                If colDone.Contains(CStr(intNext)) Then Exit Do
                intCur = intNext
                AddSheetRow(intCur)
                colDone.Add(intCur, CStr(intCur))
                intNext = 0
                For i = 1 To frmMain.flexPoint.Rows.Count - 1
                    If CLngSafty(CStr(frmMain.flexPoint.Item(i, PointIndex.BuzaiID) & "")) = intCur Then
                        intNext = CLngSafty(CStr(frmMain.flexPoint.Item(i, PointIndex.AiteID) & ""))
                        If intNext <> 0 And intNext <> 9999 And intNext <> intPrev And Not colDone.Contains(CStr(intNext)) Then Exit For
                        intNext = 0
                    End If
                Next i
                intPrev = intCur
            Loop
        End With
    End Sub

    ' One sheet row for a part: its ID, symbol and part number from flexBuzai.
    Private Sub AddSheetRow(ByVal intBuzaiID As Integer)
        Dim intRow As Integer
        With frmMain.flexRA
            .Rows.Add()
            .Item(.Rows.Count - 1, 0) = intBuzaiID
            intRow = frmMain.flexBuzai.FindRow(CStr(intBuzaiID), 1, BuzaiIndex.BuzaiID, False, True, False)
            If intRow <> -1 Then
                .Item(.Rows.Count - 1, 1) = Trim(CStr(frmMain.flexBuzai.Item(intRow, BuzaiIndex.Kigou) & ""))
                .Item(.Rows.Count - 1, 2) = Trim(CStr(frmMain.flexBuzai.Item(intRow, BuzaiIndex.Hinban) & ""))
            End If
        End With
    End Sub

End Module
