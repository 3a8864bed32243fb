Option Strict Off
Option Explicit On

Partial Module basSetDuctSheet

    ''' <summary>
    ''' The duct sheet (frmMain.flexRA) of one unit, laid out as its readers (CalcDuct, DisplayPQ,
    ''' flexRA_AfterEdit, PQSheetHantei, GetBuzaiMasT, 019's route sheet) read it. One data column
    ''' (3 on) per route; row 0 the ▼ marks, row 1 the room of the route's end; from row 2 the
    ''' room side (SelectRASA 0: RA and WC ports, else SA) as blocks from the route's end down to
    ''' the unit, two total rows, the unit block "D", then the outside side (EA, else OA) as blocks
    ''' from the unit down to the route's end; last the room row, the ▲ marks and three total rows.
    ''' A block is 15 rows for a duct (R), 13 for any other part; its first row holds the kind in
    ''' column 1 and the part number per column (a duct with none: its kind), then +1 part ID, +2 the kind again (the column's type, which CalcDuct's
    ''' ratio branch reads: a route's flow follows only typed cells, a branch B sums its routes), +5 size (m), and for a duct +4 base
    ''' flow, +10 length, +11 λ (Mas), +12 ζ of a bend (P1; both from tbl_duct when the part has none), +13 bends;
    ''' for other parts +8 base flow (as a duct's, from its size), +11 ζ (P1, else a part's master ζ by GetBuzaiMas); column 2 captions each block's rows.
    ''' Flows, pressures and losses are written by CalcDuct; gstrWC_BR marks the columns of WC and bathroom (BR) ports.
    ''' </summary>
    Public Sub SetDuctSheet(ByVal intBuzaiID As Integer, ByVal strKey As String)
        Dim strUp As String
        Dim strDown As String
        Dim strSR As String
        Dim colUp As New Collection
        Dim colDown As New Collection
        Dim colBlocks As New Collection
        Dim intCols As Integer
        Dim intRow As Integer
        Dim intRowD As Integer
        Dim i As Integer
        Dim j As Integer
        Dim intMax As Integer
        Dim intRA As Integer
        Dim intSys As Integer = frmMain.flexSystem.FindRow(CStr(intBuzaiID), 1, HontaiIndex.BuzaiID, False, True, False)

        ' The room side goes above the unit and the outside side below it.
        If SelectRASA = 0 Then
            strUp = ",RA,WC,"
            strDown = ",EA,"
        Else
            strUp = ",SA,"
            strDown = ",OA,"
        End If
        For i = 0 To gintTanmatuMax
            gstrWC_BR(i) = ""
        Next i
        For i = 1 To frmMain.flexPoint.Rows.Count - 1
            If CLngSafty(CStr(frmMain.flexPoint.Item(i, PointIndex.BuzaiID) & "")) = intBuzaiID Then
                strSR = Trim(CStr(frmMain.flexPoint.Item(i, PointIndex.SR) & ""))
                If strSR <> "" And InStr(strUp, "," & strSR & ",") > 0 Then
                    j = colUp.Count
                    AddRoutes(colUp, New List(Of Integer), intBuzaiID, CLngSafty(CStr(frmMain.flexPoint.Item(i, PointIndex.SubNo) & "")))
                    If strSR = "WC" Then
                        For j = j + 1 To colUp.Count
                            gstrWC_BR(j + 2) = "WC"
                        Next j
                    End If
                    ' The unit's bathroom ports (flexSystem BR1/BR2: "RA" and the port's number among its RA ports) mark theirs "BR".
                    If strSR = "RA" Then
                        intRA = intRA + 1
                        If intSys > 0 AndAlso (CStr(frmMain.flexSystem.Item(intSys, HontaiIndex.BR1) & "") = "RA" & intRA Or CStr(frmMain.flexSystem.Item(intSys, HontaiIndex.BR2) & "") = "RA" & intRA) Then
                            For j = j + 1 To colUp.Count
                                gstrWC_BR(j + 2) = "BR"
                            Next j
                        End If
                    End If
                ElseIf strSR <> "" And InStr(strDown, "," & strSR & ",") > 0 Then
                    AddRoutes(colDown, New List(Of Integer), intBuzaiID, CLngSafty(CStr(frmMain.flexPoint.Item(i, PointIndex.SubNo) & "")))
                End If
            End If
        Next i

        intCols = colUp.Count
        If colDown.Count > intCols Then intCols = colDown.Count
        If intCols = 0 Then intCols = 1

        With frmMain.flexRA
            .Rows.Count = 1
            .Cols.Count = 3 + intCols
            .Cols.Fixed = 3

            ' Room side: the route ends on top, then the parts by their distance from the unit.
            AddLevel(colBlocks, colUp, -1)
            intMax = 0
            For Each lstRoute As List(Of Integer) In colUp
                If lstRoute.Count > intMax Then intMax = lstRoute.Count
            Next
            For j = intMax - 2 To 0 Step -1
                AddLevel(colBlocks, colUp, j)
            Next j
            intRow = 2
            For Each objBlock As Object() In colBlocks
                intRow = intRow + BlockRows(CStr(objBlock(0)))
            Next
            If colBlocks.Count > 0 Then intRow = intRow + 2
            intRowD = intRow
            intRow = intRow + 13

            ' Outside side: the parts by their distance from the unit, the route ends last.
            Dim colBlocksDown As New Collection
            intMax = 0
            For Each lstRoute As List(Of Integer) In colDown
                If lstRoute.Count > intMax Then intMax = lstRoute.Count
            Next
            For j = 0 To intMax - 2
                AddLevel(colBlocksDown, colDown, j)
            Next j
            AddLevel(colBlocksDown, colDown, -1)
            For Each objBlock As Object() In colBlocksDown
                intRow = intRow + BlockRows(CStr(objBlock(0)))
            Next
            .Rows.Count = intRow + 6

            intRow = 2
            For Each objBlock As Object() In colBlocks
                WriteBlock(intRow, objBlock)
                intRow = intRow + BlockRows(CStr(objBlock(0)))
            Next
            WriteBlock(intRowD, New Object() {"D", New Integer() {3}, New Integer() {intBuzaiID}})
            intRow = intRowD + 13
            For Each objBlock As Object() In colBlocksDown
                WriteBlock(intRow, objBlock)
                intRow = intRow + BlockRows(CStr(objBlock(0)))
            Next

            ' The rooms of the route ends: row 1 above, the sixth row from the bottom below.
            i = 3
            For Each lstRoute As List(Of Integer) In colUp
                .Item(1, i) = BuzaiItem(lstRoute(lstRoute.Count - 1), BuzaiIndex.RoomName)
                i = i + 1
            Next
            i = 3
            For Each lstRoute As List(Of Integer) In colDown
                .Item(.Rows.Count - 6, i) = BuzaiItem(lstRoute(lstRoute.Count - 1), BuzaiIndex.RoomName)
                i = i + 1
            Next
        End With
    End Sub

    ' Each route from the port (intID, intSubNo) along the connections (flexPoint AiteID), one per
    ' branch, as the part IDs from the unit outward.
    Private Sub AddRoutes(ByVal colRoutes As Collection, ByVal lstPath As List(Of Integer), ByVal intID As Integer, ByVal intSubNo As Integer)
        Dim intAite As Integer
        Dim intAiteSubNo As Integer
        Dim intNext As Integer
        Dim intCnt As Integer
        Dim lstNew As List(Of Integer)
        Dim i As Integer

        intAite = 0
        For i = 1 To frmMain.flexPoint.Rows.Count - 1
            If CLngSafty(CStr(frmMain.flexPoint.Item(i, PointIndex.BuzaiID) & "")) = intID _
               And CLngSafty(CStr(frmMain.flexPoint.Item(i, PointIndex.SubNo) & "")) = intSubNo Then
                intAite = CLngSafty(CStr(frmMain.flexPoint.Item(i, PointIndex.AiteID) & ""))
                intAiteSubNo = CLngSafty(CStr(frmMain.flexPoint.Item(i, PointIndex.AiteSubNo) & ""))
                Exit For
            End If
        Next i
        If intAite = 0 Or intAite = 9999 Or lstPath.Contains(intAite) Then
            If lstPath.Count > 0 Then colRoutes.Add(lstPath)
            Exit Sub
        End If
        lstNew = New List(Of Integer)(lstPath)
        lstNew.Add(intAite)
        intCnt = 0
        For i = 1 To frmMain.flexPoint.Rows.Count - 1
            If CLngSafty(CStr(frmMain.flexPoint.Item(i, PointIndex.BuzaiID) & "")) = intAite _
               And CLngSafty(CStr(frmMain.flexPoint.Item(i, PointIndex.SubNo) & "")) <> intAiteSubNo Then
                intNext = CLngSafty(CStr(frmMain.flexPoint.Item(i, PointIndex.AiteID) & ""))
                If intNext <> 0 And intNext <> 9999 And intNext <> intID And Not lstNew.Contains(intNext) Then
                    AddRoutes(colRoutes, lstNew, intAite, CLngSafty(CStr(frmMain.flexPoint.Item(i, PointIndex.SubNo) & "")))
                    intCnt = intCnt + 1
                End If
            End If
        Next i
        If intCnt = 0 Then colRoutes.Add(lstNew)
    End Sub

    ' The blocks of one level: the part at index intLevel of each route (-1: the route's end;
    ' a level skips the end), one block per kind, the columns in route order. The ends of all kinds
    ' that take a block of one size share one (its kind the first's), as the readers take every
    ' end's part ID from the row under the first end block.
    Private Sub AddLevel(ByVal colBlocks As Collection, ByVal colRoutes As Collection, ByVal intLevel As Integer)
        Dim colKinds As New Collection
        Dim strKind As String
        Dim intID As Integer
        Dim lstCols As List(Of Integer)
        Dim lstIDs As List(Of Integer)
        Dim intCol As Integer

        For Each strKind In KindsOfLevel(colRoutes, intLevel)
            lstCols = New List(Of Integer)
            lstIDs = New List(Of Integer)
            intCol = 3
            For Each lstRoute As List(Of Integer) In colRoutes
                intID = PartOfLevel(lstRoute, intLevel)
                If intID <> 0 AndAlso SameBlock(BuzaiItem(intID, BuzaiIndex.Kigou), strKind, intLevel) Then
                    lstCols.Add(intCol)
                    lstIDs.Add(intID)
                End If
                intCol = intCol + 1
            Next
            colBlocks.Add(New Object() {strKind, lstCols.ToArray(), lstIDs.ToArray()})
        Next
    End Sub

    Private Function KindsOfLevel(ByVal colRoutes As Collection, ByVal intLevel As Integer) As List(Of String)
        Dim lstKinds As New List(Of String)
        Dim intID As Integer
        For Each lstRoute As List(Of Integer) In colRoutes
            intID = PartOfLevel(lstRoute, intLevel)
            If intID <> 0 AndAlso Not lstKinds.Exists(Function(k) SameBlock(BuzaiItem(intID, BuzaiIndex.Kigou), k, intLevel)) Then lstKinds.Add(BuzaiItem(intID, BuzaiIndex.Kigou))
        Next
        Return lstKinds
    End Function

    Private Function SameBlock(ByVal strKind As String, ByVal strBlock As String, ByVal intLevel As Integer) As Boolean
        Return strKind = strBlock OrElse (intLevel = -1 AndAlso BlockRows(strKind) = BlockRows(strBlock))
    End Function

    Private Function PartOfLevel(ByVal lstRoute As List(Of Integer), ByVal intLevel As Integer) As Integer
        If intLevel = -1 Then Return lstRoute(lstRoute.Count - 1)
        If intLevel < lstRoute.Count - 1 Then Return lstRoute(intLevel)
        Return 0
    End Function

    Private Function BlockRows(ByVal strKind As String) As Integer
        If strKind = "R" Or strKind = "RT" Then Return 15
        Return 13
    End Function

    ' One block at intRow: objBlock = {kind, columns, part IDs}.
    Private Sub WriteBlock(ByVal intRow As Integer, ByVal objBlock As Object())
        Dim strKind As String = CStr(objBlock(0))
        Dim intCols() As Integer = objBlock(1)
        Dim intIDs() As Integer = objBlock(2)
        Dim sngSize As Single
        Dim sngP As Single
        Dim sngMas As Single
        Dim strHinban As String
        Dim strCaps() As String
        Dim i As Integer

        With frmMain.flexRA
            .Item(intRow, 1) = strKind
            ' The row captions (column 2), as CalcDuct fills the rows.
            If BlockRows(strKind) = 15 Then
                strCaps = {"品番", "部材ID", "種類", "風量(m3/h)", "基準風量(m3/h)", "ダクト径(m)", "", "", "基準動圧(Pa)", "動圧(Pa)", "ダクト長(m)", "摩擦係数λ", "曲がりのζ", "曲がり数", "圧力損失(Pa)"}
            Else
                strCaps = {"品番", "部材ID", "種類", "風量(m3/h)", "", "径(m)", "", "", "基準風量(m3/h)", "基準動圧(Pa)", "動圧(Pa)", "ζ", "圧力損失(Pa)"}
            End If
            For i = 0 To strCaps.Length - 1
                .Item(intRow + i, 2) = strCaps(i)
            Next i
            For i = 0 To intCols.Length - 1
                sngSize = CSngSafty(BuzaiItem(intIDs(i), BuzaiIndex.Dsize)) / 1000
                strHinban = BuzaiItem(intIDs(i), BuzaiIndex.Hinban)
                ' A duct saved with no part number (an air conditioner's A0/W0 duct) is known by its kind.
                If strHinban = "" And BlockRows(strKind) = 15 Then strHinban = BuzaiItem(intIDs(i), BuzaiIndex.Dsyu)
                .Item(intRow, intCols(i)) = strHinban
                .Item(intRow + 1, intCols(i)) = intIDs(i)
                ' Each column its own kind (a block of ends holds ends of several).
                .Item(intRow + 2, intCols(i)) = If(strKind = "D", strKind, BuzaiItem(intIDs(i), BuzaiIndex.Kigou))
                .Item(intRow + 5, intCols(i)) = sngSize
                If BlockRows(strKind) = 15 Then
                    If sngSize > 0 Then .Item(intRow + 4, intCols(i)) = SetBaseQ(sngSize)
                    ' A rectangle's equivalent diameter is no size of the base-flow master: it takes the nearest size's base flow
                    ' (its loss, (λL/D+ζn)·Ps·(Q/Qs)² with Ps from Qs and D, is the same at any base flow).
                    If sngSize > 0 And .Item(intRow + 4, intCols(i)) = 0 Then .Item(intRow + 4, intCols(i)) = NearestBaseQ(sngSize)
                    .Item(intRow + 10, intCols(i)) = CSngSafty(BuzaiItem(intIDs(i), BuzaiIndex.Dlen))
                    .Item(intRow + 11, intCols(i)) = CSngSafty(BuzaiItem(intIDs(i), BuzaiIndex.Mas))
                    .Item(intRow + 12, intCols(i)) = CSngSafty(BuzaiItem(intIDs(i), BuzaiIndex.P1))
                    ' A drawn duct carries no λ and ζ of its own: they come from the duct master by its kind and size.
                    If .Item(intRow + 11, intCols(i)) = 0 And .Item(intRow + 12, intCols(i)) = 0 Then
                        GetDuctMas(strHinban, sngSize, sngP, sngMas)
                        .Item(intRow + 11, intCols(i)) = sngMas
                        .Item(intRow + 12, intCols(i)) = sngP
                    End If
                    .Item(intRow + 13, intCols(i)) = CIntSafty(BuzaiItem(intIDs(i), BuzaiIndex.Dpos))
                Else
                    If sngSize > 0 Then .Item(intRow + 8, intCols(i)) = SetBaseQ(sngSize)
                    .Item(intRow + 11, intCols(i)) = CSngSafty(BuzaiItem(intIDs(i), BuzaiIndex.P1))
                    ' A part whose row holds no ζ (a hood, a branch) takes its master's, as the sheet's type pick gives it
                    ' (not the unit: its rows take no pick).
                    If strKind <> "D" And .Item(intRow + 11, intCols(i)) = 0 Then .Item(intRow + 11, intCols(i)) = GetBuzaiMas(strHinban, .Item(intRow + 2, intCols(i)), 0, intIDs(i))
                End If
            Next i
        End With
    End Sub

    ''' <summary>The base flow (tblKizyun) of the master's size nearest to sngSize (m).</summary>
    Private Function NearestBaseQ(ByVal sngSize As Single) As Single
        Call OpenMstDB()
        gcmdMst.CommandText = "SELECT BaseFu FROM tblKizyun ORDER BY ABS(Dsize - ?)"
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("@Dsize", sngSize)
        gdbRDMst = gcmdMst.ExecuteReader
        If gdbRDMst.Read Then NearestBaseQ = gdbRDMst("BaseFu")
        gdbRDMst.Close()
        gcmdMst.Parameters.Clear()
    End Function

    ' A cell of the part's flexBuzai row as text ("" when the part is not there).
    Private Function BuzaiItem(ByVal intBuzaiID As Integer, ByVal intCol As Integer) As String
        Dim intRow As Integer
        intRow = frmMain.flexBuzai.FindRow(CStr(intBuzaiID), 1, BuzaiIndex.BuzaiID, False, True, False)
        If intRow = -1 Then Return ""
        Return Trim(CStr(frmMain.flexBuzai.Item(intRow, intCol) & ""))
    End Function

End Module
