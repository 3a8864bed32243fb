' Sets up the two duct grids on the main form and works out ventilation quantities for rooms and
' fan products. InitSheetControl sizes flexDuctA and flexDuctB, writes flexDuctA's three fixed
' header rows, merges header cells and reloads the floor list. CalcNeedQforflexDuctA reads a flag
' from tblBukken, may swap a row's entered rate for a height-banded one, and writes the rate and
' required quantity back to that row. CalcNeedQforflexDuctC applies the same height bands to
' values passed in. GetNonDuctQ, getQhiDuctQ and GetNonDuctHood read airflow figures and part
' numbers through shared database commands, and DuctAIndex gives the flexDuctA column numbers
' those routines address.
Partial Module basSetDuctA

    Public Sub InitSheetControl()

        Dim intCnt As Short
        Dim strFloors, strRooms As String

        mintSizeRev = 1

        'Set control initial property
        'DuctA Sheet
        With frmMain.flexDuctA
            ' Ten rows with three fixed header rows leave seven data rows at first. The column
            ' count that takes effect is 11, which matches DuctAIndex members 0 to 10.
            .Rows.Count = 10
            .Cols.Count = 10
            .Cols.Count = 11
            .Rows.Fixed = 3
            .Cols.Fixed = 0


            ' Row 0 holds column titles and row 1 holds units. Row 2 is a totals row whose label
            ' sits in column 1, and its value cells start empty. Column 10, which holds the room
            ' ID in DuctAIndex, gets no header text.
            .SetData(0, 0, "　系統　")
            .SetData(0, 1, "部　屋　名　")
            .SetData(0, 2, "床面積")
            .SetData(0, 3, "天井高")
            .SetData(0, 4, "部屋容積")
            .SetData(0, 5, "必要換気回数")
            .SetData(0, 6, "換気量　")
            .SetData(0, 7, "設計換気量")
            .SetData(0, 8, "設計換気回数")
            .SetData(0, 9, "エリアNo")

            .SetData(1, 0, "　系統　")
            .SetData(1, 1, "　部　屋　名　")
            .SetData(1, 2, "　　(㎡)")
            .SetData(1, 3, "　　(m)")
            .SetData(1, 4, "　　　(m3)")
            .SetData(1, 5, "　　　　(回/h)")
            .SetData(1, 6, "　　(m3/h)")
            .SetData(1, 7, "　　　(m3/h)")
            .SetData(1, 8, "　　　　(回/h)")

            .SetData(2, 0, "")
            .SetData(2, 1, "   　　合計→")
            .SetData(2, 2, "")
            .SetData(2, 3, "")
            .SetData(2, 4, "")
            .SetData(2, 5, "")
            .SetData(2, 6, "")
            .SetData(2, 7, "")
            .SetData(2, 8, "")


            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
            .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
            .AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Columns
            ' With Custom merging, only the ranges added to MergedRanges below are merged.
            .AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Custom

            Dim cr As C1.Win.C1FlexGrid.CellRange
            ' Column 0 is merged across all three fixed rows. The room-name column is merged only
            ' across rows 0 and 1, so row 2 can still show its own totals label.
            cr = .GetCellRange(0, 0, 2, 0)
            .MergedRanges.Add(cr)

            cr = .GetCellRange(0, 1, 1, 1)
            .MergedRanges.Add(cr)
            ' Sorting is off, so the fixed header and totals rows stay in place and data rows keep
            ' the positions that CalcNeedQforflexDuctA addresses by row number.
            .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        End With

        'DuctB Sheet
        With frmMain.flexDuctB
            ' flexDuctB gets 17 columns and the same three fixed rows but no header text here.
            ' Columns 1 and 7 merge over all three fixed rows, and column 3 merges over rows 0 and
            ' 1.
            .Rows.Count = 9
            .Cols.Count = 17
            .Rows.Fixed = 3
            .Cols.Fixed = 0

            .SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Cell
            .FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
            .AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Columns
            .AllowMerging = C1.Win.C1FlexGrid.AllowMergingEnum.Custom

            Dim cr As C1.Win.C1FlexGrid.CellRange
            cr = .GetCellRange(0, 1, 2, 1)
            .MergedRanges.Add(cr)

            cr = .GetCellRange(0, 3, 1, 3)
            .MergedRanges.Add(cr)
            cr = .GetCellRange(0, 7, 2, 7)
            .MergedRanges.Add(cr)
            .AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        End With

        strRooms = ""

        'Get Room data
        frmMain.lstRoom2.Items.Clear()
        frmMain.lstFloor.Items.Clear()

        ' lstFloor is refilled by basSetData.SetCode with the arguments Floor and Name before the
        ' joined string is built from it.
        basSetData.SetCode("Floor", "Name", frmMain.lstFloor)

        ' Builds a pipe-led list: floors A and B give "|A" and then "|A|B". An empty list leaves
        ' just "|".
        strFloors = "|"
        For intCnt = 0 To frmMain.lstFloor.Items.Count - 1
            If intCnt > 0 Then
                strFloors = strFloors & "|"
            End If
            strFloors = strFloors & frmMain.lstFloor.Items(intCnt)
        Next

        ' Each room item becomes a "#item;item" segment with a leading pipe, so items X and Y give
        ' "|#X;X|#Y;Y". With no items strRooms stays empty.
        For intCnt = 0 To frmMain.lstRoom2.Items.Count - 1
            If intCnt > 0 Then
                strRooms = strRooms & "|"
            Else
                strRooms = "|"
            End If
            strRooms = strRooms & "#" & frmMain.lstRoom2.Items(intCnt) & ";" & frmMain.lstRoom2.Items(intCnt)
        Next

        'Init Value
        mintSizeRev = 1

    End Sub

    ''' <summary>
    ''' Recomputes one flexDuctA data row in place, reading area, height and rate from the grid and
    ''' writing the rate and required quantity back to it.
    ''' </summary>
    Public Sub CalcNeedQforflexDuctA(ByVal intRow As Short)
        Dim decNeedQ, decArea, decHeight As Decimal
        Dim decNeedQuser As Decimal
        Dim decFacterV, decFacterQ As Decimal

        Dim strSQL As String

        Dim intAKDFlg As Short

        ' Uses the shared gcmd and gdbRD, so the reader must be closed before anything else reuses
        ' them. Every row is read and the last row's VentChk wins. A blank value, or no rows at
        ' all, leaves the flag at 0.
        gcmd.CommandText = "select * from tblBukken "
        gdbRD = gcmd.ExecuteReader

        intAKDFlg = 0
        Do While gdbRD.Read
            If gdbRD.Item("VentChk").ToString = "" Then
                intAKDFlg = 0
            Else
                intAKDFlg = CIntSafty(gdbRD.Item("VentChk"))
            End If
        Loop
        gdbRD.Close()

        ' The rate typed in the VentCnt column is the starting point, and it is kept as is unless
        ' the flag and Select Case below replace it.
        decNeedQuser = CDecSafty(frmMain.flexDuctA.Item(intRow, DuctAIndex.mcintDuctA_VentCnt))
        decNeedQ = decNeedQuser

        ' Only when the flag is 1, and only for rates exactly 0.3, 0.5 or 0.7, is the rate
        ' replaced by a height band; any other rate passes through unchanged. Each bound is
        ' exclusive: rate 0.5 with height 4.0 fails the 2.9 and 3.9 tests and gets 0.3, and rate
        ' 0.3 with height exactly 3.5 gets 0.2.
        If intAKDFlg = 1 Then
            decHeight = CDecSafty(frmMain.flexDuctA.Item(intRow, DuctAIndex.mcintDuctA_Height))
            Select Case decNeedQuser
                Case 0.3D
                    If decHeight < 3.5 Then
                        decNeedQ = 0.3
                    ElseIf decHeight < 6.9 Then
                        decNeedQ = 0.2
                    ElseIf decHeight < 13.8 Then
                        decNeedQ = 0.1
                    Else
                        decNeedQ = 0.05
                    End If

                Case 0.5D
                    If decHeight < 2.9 Then
                        decNeedQ = 0.5
                    ElseIf decHeight < 3.9 Then
                        decNeedQ = 0.4
                    ElseIf decHeight < 5.8 Then
                        decNeedQ = 0.3
                    ElseIf decHeight < 11.5 Then
                        decNeedQ = 0.2
                    Else
                        decNeedQ = 0.1
                    End If

                Case 0.7D
                    If decHeight < 2.7 Then
                        decNeedQ = 0.7
                    ElseIf decHeight < 3.3 Then
                        decNeedQ = 0.6
                    ElseIf decHeight < 4.1 Then
                        decNeedQ = 0.5
                    ElseIf decHeight < 5.4 Then
                        decNeedQ = 0.4
                    ElseIf decHeight < 8.1 Then
                        decNeedQ = 0.3
                    ElseIf decHeight < 16.1 Then
                        decNeedQ = 0.2
                    Else
                        decNeedQ = 0.1
                    End If
            End Select
        Else
            decNeedQ = decNeedQuser
        End If

        ' The adjusted rate overwrites the user's cell, so a later call on the same row starts
        ' from it. For example, 0.5 at height 4.0 becomes 0.3, and a second call then uses the 0.3
        ' band and gives 0.2.
        frmMain.flexDuctA.Item(intRow, DuctAIndex.mcintDuctA_VentCnt) = decNeedQ

        decArea = CDecSafty(frmMain.flexDuctA.Item(intRow, DuctAIndex.mcintDuctA_Area))
        decHeight = CDecSafty(frmMain.flexDuctA.Item(intRow, DuctAIndex.mcintDuctA_Height))

        ' Volume is area times height rounded by fRound_Cap with argument 0, and the required
        ' quantity is that volume times the rate rounded with argument 1. For example, area 20 and
        ' height 2.4 give 48 before rounding, and at rate 0.5 that gives 24. The volume is not
        ' written to the Kiseki column here.
        decFacterV = decArea * decHeight
        decFacterV = fRound_Cap(0, decFacterV)

        decFacterQ = decNeedQ

        decFacterQ = decFacterV * decFacterQ
        decFacterQ = fRound_Cap(1, decFacterQ)
        frmMain.flexDuctA.Item(intRow, DuctAIndex.mcintDuctA_NeedQ) = decFacterQ

    End Sub

    ''' <summary>
    ''' Applies the same three height-band tables as CalcNeedQforflexDuctA but without the tblBukken
    ''' flag or the grid. For example, vent 0.7 and height 3.0 return 0.6, and any vent other than
    ''' 0.3, 0.5 or 0.7 is returned unchanged.
    ''' </summary>
    Public Function CalcNeedQforflexDuctC(ByVal decVent As Decimal, ByVal decHeight As Decimal) As Decimal
        Dim decNeedQuser As Decimal
        Dim decNeedQ As Decimal

        decNeedQuser = decVent
        decNeedQ = decVent

        Select Case decNeedQuser
            Case 0.3D
                If decHeight < 3.5 Then
                    decNeedQ = 0.3
                ElseIf decHeight < 6.9 Then
                    decNeedQ = 0.2
                ElseIf decHeight < 13.8 Then
                    decNeedQ = 0.1
                Else
                    decNeedQ = 0.05
                End If

            Case 0.5D
                If decHeight < 2.9 Then
                    decNeedQ = 0.5
                ElseIf decHeight < 3.9 Then
                    decNeedQ = 0.4
                ElseIf decHeight < 5.8 Then
                    decNeedQ = 0.3
                ElseIf decHeight < 11.5 Then
                    decNeedQ = 0.2
                Else
                    decNeedQ = 0.1
                End If

            Case 0.7D
                If decHeight < 2.7 Then
                    decNeedQ = 0.7
                ElseIf decHeight < 3.3 Then
                    decNeedQ = 0.6
                ElseIf decHeight < 4.1 Then
                    decNeedQ = 0.5
                ElseIf decHeight < 5.4 Then
                    decNeedQ = 0.4
                ElseIf decHeight < 8.1 Then
                    decNeedQ = 0.3
                ElseIf decHeight < 16.1 Then
                    decNeedQ = 0.2
                Else
                    decNeedQ = 0.1
                End If
        End Select

        CalcNeedQforflexDuctC = decNeedQ

    End Function
    ''' <summary>
    ''' Returns the Q0, Q and Q1 values for one notch position, picked from the 16-slot arrays that
    ''' Get_Q_HinS1New fills for the given part numbers.
    ''' </summary>
    Public Function GetNonDuctQ( _
                                ByVal strHinban As String, _
                                ByVal strHinbanH As String, _
                                ByRef sngQ As Single, _
                                ByRef sngQ0 As Single, _
                                ByRef sngQ1 As Single, _
                                ByVal intSelectNotch As Short, _
                                ByVal intNotchType As Short, _
                                ByRef strNoti As String _
                               ) As Boolean

        '１２、２４種のラインナップの検索結果を返す
        Dim sngQ_1() As Single

        Dim sngQ1_24() As Single
        Dim sngQ0_24() As Single
        Dim a_Noti(-1) As String
        Dim flgErr As Boolean
        Dim strHinbanP As String
        Dim strHinbanM As String
        Dim intNotch As Short
        Dim intQ24_para() As Short

        Dim decQ0 As Decimal
        Dim decQY As Decimal
        Dim decQ1 As Decimal
        Dim intHontID As Short
        Dim strBuhinban() As String
        Dim intIndex As Short
        Dim FlgSplit As Boolean
        Dim intNdiv As Short

        strHinbanP = strHinban
        strHinbanM = strHinbanH
        intNotch = intSelectNotch
        ' Notch type 2 swaps selections 1 and 2, type 1 always forces notch 1, and any other type
        ' keeps the selection as given.
        If intNotchType = 2 Then

            If intSelectNotch = 1 Then
                intNotch = 2
            End If
            If intSelectNotch = 2 Then
                intNotch = 1
            End If

        Else
            If intNotchType = 1 Then
                intNotch = 1
            End If
        End If

        ' All outputs are reset first, so callers see zeros and an empty strNoti until the lookup
        ' has run.
        GetNonDuctQ = False

        sngQ = 0
        sngQ0 = 0
        sngQ1 = 0

        strNoti = ""

        ' ReDim with 15 gives 16 elements, at indexes 0 to 15, for Get_Q_HinS1New to fill.
        ReDim sngQ0_24(15) 'Ｑ0
        ReDim sngQ_1(15) 'Ｑ小
        ReDim sngQ1_24(15) 'Ｑ1
        ReDim intQ24_para(15)

        intNdiv = 0

        Call Get_Q_HinS1New(strHinbanP, strHinbanM, sngQ0_24, sngQ_1, sngQ1_24, intQ24_para, intNdiv)

        ' Notch 0 is treated as the first slot. Indexing by notch minus one means the notch must
        ' fall between 1 and 16; for example, type 2 with selection 1 gives notch 2 and reads
        ' index 1.
        If intNotch = 0 Then

            intNotch = 1
        End If

        sngQ0 = sngQ0_24(intNotch - 1)
        sngQ = sngQ_1(intNotch - 1)
        sngQ1 = sngQ1_24(intNotch - 1)

        GetNonDuctQ = True


    End Function

    ''' <summary>
    ''' Fills decQ0, decQY and decQ1 from the first tblBuzaiQhi24 row whose BuzaiID matches. Only
    ''' intBuzaiID filters the query.
    ''' </summary>
    Public Function getQhiDuctQ( _
                                ByVal intHontID As Short, _
                                ByVal intBuzaiID As Short, _
                                ByRef decQ0 As Decimal, _
                                ByRef decQY As Decimal, _
                                ByRef decQ1 As Decimal _
                               ) As Boolean

        Dim intslipQhi As Short
        Dim cmd As OleDb.OleDbCommand
        Dim dr As OleDb.OleDbDataReader
        Dim strCrit, strBuf As String
        Dim strQHinban As String
        Dim intCnt As Short
        Dim strBuhinban() As String
        Dim strBuzaiNo() As String
        Dim IntIndex As Short
        Dim strSQL As String
        Dim a_buzai(,) As String
        Dim intrecCnt As Short
        Dim intcntB As Short
        Dim decBaiRitsu As Decimal
        Dim decWork As Decimal

        intrecCnt = 0

        ' The outputs are zeroed before the query, so when no row matches all three stay 0 and the
        ' function still returns True.
        decQ0 = 0
        decQY = 0
        decQ1 = 0

        cmd = New OleDb.OleDbCommand
        cmd.Connection = gcnDatabase
        cmd.CommandText = "select * from tblBuzaiQhi24 WHERE BuzaiID=" & intBuzaiID & " ORDER by BuzaiID"
        dr = cmd.ExecuteReader
        Do While dr.Read


            decQ0 = CDecSafty(dr.Item("Q0").ToString)
            decQY = CDecSafty(dr.Item("QY").ToString)
            decQ1 = CDecSafty(dr.Item("Q1").ToString)

            Exit Do
        Loop
        dr.Close()

        getQhiDuctQ = True

    End Function


    ''' <summary>
    ''' Returns a hood part number for a product, falling back to the fan part number when no hood
    ''' is found. The result is "" if nothing matches.
    ''' </summary>
    Public Function GetNonDuctHood(ByVal strHinban As String) As String

        Dim cmd As OleDb.OleDbCommand
        Dim dr As OleDb.OleDbDataReader
        Dim strSQL As String
        Dim strJyoken As String
        Dim a_Hinban(-1) As String
        Dim strMsg As String

        Dim strHinbanMain As String
        Dim strHinbanFan As String
        Dim strHinbanHood As String
        Dim intKikiFlg_N As Integer
        Dim strWkQFinal As String
        Dim intOutValF As Double
        Dim intOutValH As Double
        Dim intOutValB As Double

        ' Any runtime error jumps to Err_Renamed, so the function returns whatever was last
        ' assigned to it, which is "" until the end.
        On Error GoTo Err_Renamed

        GetNonDuctHood = ""

        strHinbanMain = GetMainPN(strHinban)

        strHinbanFan = ""
        'HDHinbanFD
        gcmdMst.CommandText = "select * from MstHinS0New WHERE MAinPN LIKE ? Order by MainPN"
        gcmdMst.Parameters.Clear()
        gcmdMst.Parameters.AddWithValue("MainPN", strHinbanMain & "%")
        gdbRDMst = gcmdMst.ExecuteReader
        gcmdMst.Parameters.Clear()
        Do While gdbRDMst.Read
            If mintFDType = 0 Then
                strHinbanFan = gdbRDMst.Item("HDHinban").ToString
            Else
                strHinbanFan = gdbRDMst.Item("HDHinbanFD").ToString
            End If

            Exit Do
        Loop
        gdbRDMst.Close()


        intKikiFlg_N = basSetData.GetKikiFlg_N(strHinbanMain)

        strHinbanHood = ""

        ' PlanGroupNo 1 selects the PES connection and any other group selects the SP connection.
        ' The same group number also filters the query.
        If L_W.PlanGroupNo = 1 Then
            gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
        Else
            gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
        End If
        ' The first attempt is an exact MainPN match within the group, taking the first row. A
        ' reader with no rows leaves strHinbanHood empty.
        gcmdMstHinAuto.CommandText = "select * from tblHinDisplayList WHERE GroupNo=" & L_W.PlanGroupNo & " AND MainPN=? ORDER BY GroupNo"
        gcmdMstHinAuto.Parameters.Clear()
        gcmdMstHinAuto.Parameters.AddWithValue("MainPN", strHinbanMain)

        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
        gcmdMstHinAuto.Parameters.Clear()
        If gdbRDMstHinAuto.HasRows = False Then
        Else
            Do While gdbRDMstHinAuto.Read
                If mintFDType = 0 Then
                    strHinbanHood = gdbRDMstHinAuto.Item("Hinban_Hood").ToString
                Else
                    strHinbanHood = gdbRDMstHinAuto.Item("Hinban_HoodFD").ToString
                End If
                Exit Do
            Loop
        End If
        gdbRDMstHinAuto.Close()

        ' The fallback matches on the KikiFlg_N value found for the main part number. The
        ' parameters were already cleared, so this query carries its criteria inline.
        If strHinbanHood = "" Then
            gcmdMstHinAuto.CommandText = "select * from tblHinDisplayList WHERE GroupNo=" & L_W.PlanGroupNo & " AND KikiFlg_N='" & CStr(intKikiFlg_N) & "' ORDER BY GroupNo"
            gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
            If gdbRDMstHinAuto.HasRows = False Then
            Else
                Do While gdbRDMstHinAuto.Read
                    If mintFDType = 0 Then
                        strHinbanHood = gdbRDMstHinAuto.Item("Hinban_Hood").ToString
                    Else
                        strHinbanHood = gdbRDMstHinAuto.Item("Hinban_HoodFD").ToString
                    End If
                    Exit Do
                Loop
            End If
            gdbRDMstHinAuto.Close()
        End If

        ' A hood number wins unless it is blank after trimming, in which case the fan number from
        ' MstHinS0New is returned, and that may itself be "".
        If Trim(strHinbanHood) = "" Then
            GetNonDuctHood = strHinbanFan
        Else
            GetNonDuctHood = strHinbanHood
        End If

        Exit Function
Err_Renamed:
        On Error GoTo 0
    End Function

    Public Enum BunpaiIndex As Integer
        BuzaiID = 0
        Hinban = 1
        Max = 2
        DevCal = 3
        AiteID = 4
        Dev = 5
        Dsize = 6
    End Enum

    Public Enum BuzaiIndex As Integer
        Floor = 0
        HontID = 1
        BuzaiID = 2
        Hinban = 3
        Kigou = 4
        Syu = 5
        Name = 6
        P1 = 7
        Dsize = 8
        Dlen = 9
        Dpos = 10
        Mas = 11
        FloorName = 12
        RoomName = 13
        RoomID = 14
        Dsyu = 15
        Dp1 = 16
        DlenZ = 17
        DposZ = 18
        Ring_Sw = 19
        FloorID = 20
        PaipeSw_Flg = 21
        PaipeDpos_Flg = 22
        IAQ_SW = 23
        AreaNo = 24
        ApplyKbn = 25
        SWHinban = 26
        LVHinban = 27
        Qcheck_G = 28
        Qcheck_H = 29
        zetaRA = 30
        zetaSA = 31
        DsizeW = 32
        DsizeH = 33
    End Enum

    Public Enum BuzaiKitchenIndex As Integer
        HontID = 0
        BuzaiID = 1
        Width = 2
        Length = 3
        Width_A = 4
        Length_A = 5
        Width_B = 6
        Length_B = 7
        Distance_B = 8
        Width_C = 9
        Length_C = 10
        Distance_C = 11
        Syu = 12
        zeta = 13
        GF_Pa = 14
        GF_Flg = 15
        Box_Flg = 16
    End Enum

    Public Enum BuzaiPACIndex As Integer
        HontID = 0
        BuzaiID = 1
        BuHinban = 2
        Daisu = 3
        RecNo = 4
        Kubun = 5
    End Enum

    ''' <summary>
    ''' The names Q0, QY and Q1 match the fields that getQhiDuctQ reads from tblBuzaiQhi24, although
    ''' that method reads them by field name, not by these positions.
    ''' </summary>
    Public Enum BuzaiQhi24Index As Integer
        HontID = 0
        BuzaiID = 1
        Q0 = 2
        QY = 3
        Q1 = 4
        Buzai_1 = 5
        BuHinban_1 = 6
        Buzai_2 = 7
        BuHinban_2 = 8
        Buzai_3 = 9
        BuHinban_3 = 10
        Buzai_4 = 11
        BuHinban_4 = 12
        Buzai_5 = 13
        BuHinban_5 = 14
    End Enum

    Public Enum BuzaiVHSIndex As Integer
        HontID = 0
        BuzaiID = 1
        Width = 2
        Length = 3
        f = 4
        Syu = 5
        zeta = 6
        Box_SizeFlg = 7
        Box_W = 8
        Box_L = 9
        Box_H = 10
        Box_zeta = 11
    End Enum

    Public Enum BuzaiYuatuIndex As Integer
        HontID = 0
        BuzaiID = 1
        Buzai_1 = 2
        BuHinban_1 = 3
        Buzai_2 = 4
        BuHinban_2 = 5
        Buzai_3 = 6
        BuHinban_3 = 7
        Buzai_4 = 8
        BuHinban_4 = 9
        Buzai_GF = 10
    End Enum

    Public Enum ConnIndex As Integer
        BuzaiID_1 = 0
        BuzaiID_2 = 1
        Dsize = 2
        Dlen = 3
        Dpos = 4
        FloorName = 5
        RoomName = 6
        RoomID = 7
        Dsyu = 8
    End Enum

    ''' <summary>
    ''' These values are the flexDuctA column numbers used by CalcNeedQforflexDuctA.
    ''' InitSheetControl sets 11 columns, so adding a member beyond RoomID needs Cols.Count raised
    ''' to match.
    ''' </summary>
    Public Enum DuctAIndex As Integer
        mcintDuctA_Floor = 0
        mcintDuctA_RommName = 1
        mcintDuctA_Area = 2
        mcintDuctA_Height = 3
        mcintDuctA_Kiseki = 4
        mcintDuctA_VentCnt = 5
        mcintDuctA_NeedQ = 6
        mcintDuctA_Q0 = 7
        mcintDuctA_VentCnt2 = 8
        mcintDuctA_AreaNo = 9
        mcintDuctA_RoomID = 10
    End Enum

End Module
