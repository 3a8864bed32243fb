' Loads part, composition and connection-point tables into FlexGrid controls, and renumbers the
' connection points of chamber parts. Every loader shares the global command gcmd and reader
' gdbRD, so one query's reader must be closed before the next runs. Each loader resets its grid to
' the header row, then adds one grid row per record in the query's sort order. ChkChamber_SubNo
' works on the part grid and on the point grid filled by ReadPointData: it remaps chamber
' sub-numbers in memory, rewrites partner references to them and flags the part. It then hands the
' point grid to UpdatePointData and reloads it through ReadPointData.
Option Strict Off
Option Explicit On
Partial Module basSetDuctA
    ''' <summary>
    ''' Fills columns 0–5 with the PAC part rows, ordered by BuzaiID then RecNo. Daisu, RecNo and
    ''' Kubun go through CIntSafty from their text form, and the IDs are stored as read. Returns
    ''' True once the reader has been drained and closed.
    ''' </summary>
    Public Function ReadBuzaiDataPAC(ByRef objTarget As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean

        ReadBuzaiDataPAC = False
        ' Setting Count to 1 keeps only the header row, so cnt starting at 1 addresses the row
        ' just added: the first record lands in row 1, the second in row 2.
        objTarget.Rows.Count = 1
        Dim cnt As Short = 1
        gcmd.CommandText = "select * from tblBuzaiPAC order by BuzaiID,RecNo"
        gdbRD = gcmd.ExecuteReader

        Do While gdbRD.Read
            objTarget.Rows.Add()
            objTarget(cnt, 0) = gdbRD("HontID")
            objTarget(cnt, 1) = gdbRD("BuzaiID")
            objTarget(cnt, 2) = gdbRD("BuHinban").ToString
            objTarget(cnt, 3) = CIntSafty(gdbRD("Daisu").ToString)
            objTarget(cnt, 4) = CIntSafty(gdbRD("RecNo").ToString)
            objTarget(cnt, 5) = CIntSafty(gdbRD("Kubun").ToString)
            cnt = cnt + 1
        Loop
        ' The reader is closed before returning because gdbRD and gcmd are shared by every loader
        ' here and by any caller that queries next.
        gdbRD.Close()

        ReadBuzaiDataPAC = True
        On Error GoTo 0
        Exit Function

    End Function
    ''' <summary>
    ''' Follows the same pattern for tblKouseiPAC, ordered by HontID then K_No, with Kubun converted
    ''' through CIntSafty and Hinban stored as text.
    ''' </summary>
    Public Function ReadKouseiDataPAC(ByRef objTarget As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean

        ReadKouseiDataPAC = False
        objTarget.Rows.Count = 1
        Dim cnt As Short = 1
        gcmd.CommandText = "select * from tblKouseiPAC order by HontID,K_No"
        gdbRD = gcmd.ExecuteReader

        Do While gdbRD.Read
            objTarget.Rows.Add()
            objTarget(cnt, 0) = gdbRD("HontID")
            objTarget(cnt, 1) = gdbRD("BuzaiID")
            objTarget(cnt, 2) = gdbRD("K_No")
            objTarget(cnt, 3) = gdbRD("Hinban").ToString
            objTarget(cnt, 4) = CIntSafty(gdbRD("Kubun").ToString)
            cnt = cnt + 1
        Loop
        gdbRD.Close()

        ReadKouseiDataPAC = True
        On Error GoTo 0
        Exit Function

    End Function
    ''' <summary>
    ''' Copies VHS part rows into columns 0–11 in BuzaiID order; only Syu is forced to text, and
    ''' every other field is stored as the reader returns it.
    ''' </summary>
    Public Function ReadBuzaiDataVHS(ByRef objTarget As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean

        ReadBuzaiDataVHS = False
        objTarget.Rows.Count = 1
        Dim cnt As Short = 1
        gcmd.CommandText = "select * from tblBuzaiVHS order by BuzaiID"
        gdbRD = gcmd.ExecuteReader

        Do While gdbRD.Read
            objTarget.Rows.Add()
            objTarget(cnt, 0) = gdbRD("HontID")
            objTarget(cnt, 1) = gdbRD("BuzaiID")
            objTarget(cnt, 2) = gdbRD("Width")
            objTarget(cnt, 3) = gdbRD("Length")
            objTarget(cnt, 4) = gdbRD("f")
            objTarget(cnt, 5) = gdbRD("Syu").ToString
            objTarget(cnt, 6) = gdbRD("zeta")
            objTarget(cnt, 7) = gdbRD("Box_SizeFlg")
            objTarget(cnt, 8) = gdbRD("Box_W")
            objTarget(cnt, 9) = gdbRD("Box_L")
            objTarget(cnt, 10) = gdbRD("Box_H")
            objTarget(cnt, 11) = gdbRD("Box_zeta")
            cnt = cnt + 1
        Loop
        gdbRD.Close()

        ReadBuzaiDataVHS = True
        On Error GoTo 0
        Exit Function

    End Function
    ''' <summary>
    ''' Copies kitchen part rows into columns 0–16 in BuzaiID order, with Syu forced to text and
    ''' every other field taken as read.
    ''' </summary>
    Public Function ReadBuzaiDataKitchen(ByRef objTarget As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean

        ReadBuzaiDataKitchen = False
        objTarget.Rows.Count = 1
        Dim cnt As Short = 1
        gcmd.CommandText = "select * from tblBuzaiKitchen order by BuzaiID"
        gdbRD = gcmd.ExecuteReader

        Do While gdbRD.Read
            objTarget.Rows.Add()
            objTarget(cnt, 0) = gdbRD("HontID")
            objTarget(cnt, 1) = gdbRD("BuzaiID")
            objTarget(cnt, 2) = gdbRD("Width")
            objTarget(cnt, 3) = gdbRD("Length")
            objTarget(cnt, 4) = gdbRD("Width_A")
            objTarget(cnt, 5) = gdbRD("Length_A")
            objTarget(cnt, 6) = gdbRD("Width_B")
            objTarget(cnt, 7) = gdbRD("Length_B")
            objTarget(cnt, 8) = gdbRD("Distance_B")
            objTarget(cnt, 9) = gdbRD("Width_C")
            objTarget(cnt, 10) = gdbRD("Length_C")
            objTarget(cnt, 11) = gdbRD("Distance_C")
            objTarget(cnt, 12) = gdbRD("Syu").ToString
            objTarget(cnt, 13) = gdbRD("zeta")
            objTarget(cnt, 14) = gdbRD("GF_Pa")
            objTarget(cnt, 15) = gdbRD("GF_Flg")
            objTarget(cnt, 16) = gdbRD("Box_Flg")
            cnt = cnt + 1
        Loop
        gdbRD.Close()

        ReadBuzaiDataKitchen = True
        On Error GoTo 0
        Exit Function

    End Function
    ''' <summary>
    ''' Loads point rows ordered by BuzaiID then SubNo; columns 7–9 hold the partner point's part
    ''' ID, sub-number and symbol, which ChkChamber_SubNo relies on.
    ''' </summary>
    Public Function ReadPointData(ByRef objTarget As C1.Win.C1FlexGrid.C1FlexGrid) As Boolean

        ReadPointData = False
        objTarget.Rows.Count = 1
        Dim cnt As Short = 1
        gcmd.CommandText = "select * from tblPointD order by BuzaiID,SubNo"
        gdbRD = gcmd.ExecuteReader

        Do While gdbRD.Read
            ' Rows with BuzaiID 0 are left out of the grid, and cnt is not advanced for them, so
            ' the grid rows stay contiguous.
            If gdbRD("BuzaiID") = 0 Then
                Continue Do
            End If
            objTarget.Rows.Add()
            objTarget(cnt, 0) = gdbRD("BuzaiID")
            objTarget(cnt, 1) = gdbRD("SubNo")
            objTarget(cnt, 2) = gdbRD("Kigou")
            objTarget(cnt, 3) = gdbRD("X")
            objTarget(cnt, 4) = gdbRD("Y")
            objTarget(cnt, 5) = gdbRD("SR")
            ' The size values are scaled by 1000 for the grid, so a Dsize of 0.15 shows as 150.
            ' DsizeW and DsizeH are first parsed from text by CSngSafty, then scaled.
            objTarget(cnt, 6) = gdbRD("Dsize") * 1000
            objTarget(cnt, 7) = gdbRD("AiteBuzaiID")
            objTarget(cnt, 8) = gdbRD("AiteSubNo")
            objTarget(cnt, 9) = gdbRD("AiteKigou")
            objTarget(cnt, 10) = gdbRD("ChkFlg")
            objTarget(cnt, 11) = CSngSafty(gdbRD("DsizeW").ToString) * 1000
            objTarget(cnt, 12) = CSngSafty(gdbRD("DsizeH").ToString) * 1000
            cnt = cnt + 1
        Loop
        gdbRD.Close()

        ReadPointData = True
        On Error GoTo 0
        Exit Function
    End Function
    ''' <summary>
    ''' Renumbers the sub-numbers of chamber points to match the chamber figure's shape. objTarget_B
    ''' is the part grid (column 2 the part ID, column 4 the type letter), and objTarget_P is the
    ''' point grid in ReadPointData's layout.
    ''' </summary>
    Public Sub ChkChamber_SubNo(ByRef objTarget_B As C1.Win.C1FlexGrid.C1FlexGrid, ByRef objTarget_P As C1.Win.C1FlexGrid.C1FlexGrid)
        Dim i, j, k, l As Short
        ' Holds up to 101 chamber IDs. SubNo, NewSubNo, AiteBuzaiID and AiteSubNo are parallel
        ' per-point tables for one chamber, with 11 slots each.
        Dim BuzaiID(100) As Integer
        Dim SubNo(10) As Integer
        Dim NewSubNo(10), AiteBuzaiID(10), AiteSubNo(10) As Integer

        Dim z As Zukei
        Dim strZ(-1) As String
        Dim intCnt As Short
        Dim lngC As Integer
        Dim lngTaiouID As Integer
        Dim lngTaiouFace As Integer
        Dim intTyouhaChk As Short
        Dim intChamberCnt As Short

        For i = 0 To 100
            BuzaiID(i) = 0
        Next

        k = 0
        For i = 1 To objTarget_B.Rows.Count - 1
            ' Only parts typed "C" or "c" whose Dp1 column reads 0 are collected; if none qualify,
            ' the routine ends without touching the grids or calling UpdatePointData.
            If objTarget_B(i, 4) = "C" Or objTarget_B(i, 4) = "c" Then
                If CIntSafty(objTarget_B.Item(i, BuzaiIndex.Dp1)) = 0 Then
                    BuzaiID(k) = objTarget_B(i, 2)
                    k = k + 1
                End If
            End If
        Next
        If k = 0 Then
            Exit Sub
        End If


        ' The bound k - 1 is fixed when this For starts, so reusing k as an inner counter below
        ' does not change how many chambers are processed.
        For i = 0 To k - 1

            '配列クリア
            For l = 0 To 10
                SubNo(l) = 0
                NewSubNo(l) = 0
                AiteBuzaiID(l) = 0
                AiteSubNo(l) = 0
            Next

            '要素数初期化
            l = 0

            ' Records every point of this chamber in grid order, keeping its old sub-number and
            ' its partner's part ID and sub-number at the same index.
            For j = 1 To objTarget_P.Rows.Count - 1
                If objTarget_P(j, 0) = BuzaiID(i) Then
                    SubNo(l) = objTarget_P(j, 1)
                    NewSubNo(l) = 0
                    AiteBuzaiID(l) = objTarget_P(j, 7)
                    AiteSubNo(l) = objTarget_P(j, 8)
                    l = l + 1
                End If
            Next

            intTyouhaChk = 0
            intChamberCnt = 0
            ' The shape code comes from the first type-33 figure whose comma field 6 equals the
            ' part ID: field 10 gives the shape and intFaceCnt_R the face count. With no match
            ' both stay 0 and no case below applies, so NewSubNo ends up equal to SubNo.
            For Each z In mcolZukeis
                If z.intType = 33 Then
                    intCnt = SplitStringByDelimiter(z.strStrings, strZ, ",")
                    If intCnt > 1 Then
                        If CDbl(strZ(6)) = BuzaiID(i) Then
                            intTyouhaChk = CShort(strZ(10))
                            intChamberCnt = z.intFaceCnt_R
                            Exit For
                        End If
                    End If
                End If
            Next
            z = Nothing
            'NewSubNoにデータコピー
            For j = 0 To l - 1
                NewSubNo(j) = SubNo(j)
            Next
            '共通処理
            Select Case intTyouhaChk
                ' Each case remaps only when both the face count and the point count match, and
                ' sub-numbers outside the listed ones keep their value. Here, with 5 faces and 8
                ' points, 2→3, 3→4 … 6→7 and 7→2, a rotation that moves the last point to 2.
                Case 5 '長方形チャンバ
                    If intChamberCnt = 5 And l = 8 Then
                        For j = 0 To l - 1
                            Select Case NewSubNo(j)
                                Case 2, 3, 4, 5, 6
                                    NewSubNo(j) += 1
                                Case 7
                                    NewSubNo(j) = 2
                            End Select
                        Next
                    End If
                ' With 4 faces and 7 points, 2 through 5 move up by one and 6 wraps to 2, the same
                ' rotation over one fewer point.
                Case 4 '7角受
                    If intChamberCnt = 4 And l = 7 Then
                        For j = 0 To l - 1
                            Select Case NewSubNo(j)
                                Case 2, 3, 4, 5
                                    NewSubNo(j) += 1
                                Case 6
                                    NewSubNo(j) = 2
                            End Select
                        Next
                    End If


                ' With 4 faces and 7 points, 2 and 6 swap and 3 and 5 swap while 4 stays, which
                ' reverses the order of points 2–6.
                Case 7 '下受
                    If intChamberCnt = 4 And l = 7 Then
                        For j = 0 To l - 1
                            Select Case NewSubNo(j)
                                Case 2
                                    NewSubNo(j) = 6
                                Case 3
                                    NewSubNo(j) = 5
                                Case 5
                                    NewSubNo(j) = 3
                                Case 6
                                    NewSubNo(j) = 2
                            End Select
                        Next

                    End If

            End Select

            '対応するBuzaiIDとSubNoを入れ替える
            '変換用の対応表 SubNo,NewSubNo,AiteBuzaiID,AiteSubNo→NewSubNo'
            '最初の行はオリジナル'
            Dim tmpI As Short
            tmpI = -1

            ' Rewrites column 1 of this chamber's own point rows: the old sub-number is looked up
            ' in SubNo, and the index found selects the replacement in NewSubNo.
            For j = 1 To objTarget_P.Rows.Count - 1
                tmpI = -1
                If objTarget_P(j, 0) = BuzaiID(i) Then
                    tmpI = objTarget_P(j, 1)
                    For k = 0 To l - 1
                        If SubNo(k) = tmpI Then
                            tmpI = k
                            Exit For
                        End If
                    Next
                    If tmpI >= 0 Then
                        objTarget_P(j, 1) = NewSubNo(tmpI)
                    End If
                End If
            Next
            ' Each partner point stores this chamber's sub-number in its column 8. The partner row
            ' is found by its own part ID and sub-number, and its reference is translated through
            ' the same table, so that partners follow the new numbering.
            For j = 0 To l - 1

                For k = 1 To objTarget_P.Rows.Count - 1
                    tmpI = -1
                    If objTarget_P(k, 0) = AiteBuzaiID(j) AndAlso _
                        objTarget_P(k, 1) = AiteSubNo(j) Then

                        tmpI = objTarget_P(k, 8)
                        For lngC = 0 To l - 1
                            If SubNo(lngC) = tmpI Then
                                tmpI = lngC
                                Exit For
                            End If
                        Next
                        If tmpI >= 0 Then
                            objTarget_P(k, 8) = NewSubNo(tmpI)
                        End If
                    End If
                Next
            Next

            'チャンバサブ番号が変わったことを目印にする（IsWaruta を使用）
            For j = 1 To objTarget_B.Rows.Count - 1
                ' Only the first part row carrying this ID is flagged.
                If objTarget_B.Item(j, 2) = BuzaiID(i) Then
                    objTarget_B.Item(j, 16) = 1
                    Exit For
                End If
            Next
        Next

        '指定されたSubNoを持つ点データを変更する
        UpdatePointData(objTarget_P)
        ' Reloading rebuilds the grid from tblPointD in BuzaiID and SubNo order, so it must come
        ' after UpdatePointData; run earlier, it would replace the in-memory renumbering with the
        ' table's rows.
        If Not ReadPointData(objTarget_P) Then Exit Sub
    End Sub
End Module
