' Sets up the three duct grids on frmMain and supplies the rate and air-volume helpers that work
' on their rows, together with the enums that number the columns of these and other tables.
' InitSheetControl sizes flexDuctA, flexDuctB and flexDuctC, writes their caption rows and merges
' header cells, then refills lstFloor through SetCode. CalcNeedQforflexDuctA reads the VentChk
' switch from tblBukken. When that switch is 1 it lowers a row's rate with the same height bands
' that CalcNeedQforflexDuctC applies, then writes the rate and the resulting volume back to the
' row. GetNonDuctQ and getACHRatePaipeSw look up per-unit values, and the reader-based helpers use
' the module's shared command and reader objects and close the reader they open.
Option Explicit On

Imports C1.Win.C1FlexGrid

Partial Module basSetDuctA

    Public Sub InitSheetControl()
        Dim i As Short
        Dim strDevice As String
        Dim strDevCap As String

        ' mintSizeRev is set to 1 both here and at the end of the routine, so it holds 1 once
        ' setup finishes.
        mintSizeRev = 1

        With frmMain.flexDuctA
            ' Cols.Count ends at 11, one column per DuctAIndex member from mcintDuctA_Floor (0) to
            ' mcintDuctA_RoomID (10); AreaNo and RoomID get no second-row caption.
            .Rows.Count = 10
            .Cols.Count = 10
            .Cols.Count = 11
            .Cols.Count = 11

            ' Three fixed rows: two caption rows, then row 2, which carries the total label in the
            ' room-name column; rows 3 to 9 are data rows.
            .Rows.Fixed = 3
            .Cols.Fixed = 0

            ' Captions are placed by DuctAIndex value, so they follow any reordering of that enum,
            ' but CalcNeedQforflexDuctA addresses columns 2, 3, 5 and 6 by number and would not.
            .SetData(0, DuctAIndex.mcintDuctA_Floor, "　系統　")
            .SetData(0, DuctAIndex.mcintDuctA_RommName, "部　屋　名　")
            .SetData(0, DuctAIndex.mcintDuctA_Area, "床面積")
            .SetData(0, DuctAIndex.mcintDuctA_Height, "天井高")
            .SetData(0, DuctAIndex.mcintDuctA_Kiseki, "部屋容積")
            .SetData(0, DuctAIndex.mcintDuctA_VentCnt, "必要換気回数")
            .SetData(0, DuctAIndex.mcintDuctA_NeedQ, "換気量　")
            .SetData(0, DuctAIndex.mcintDuctA_Q0, "設計換気量")
            .SetData(0, DuctAIndex.mcintDuctA_VentCnt2, "設計換気回数")
            .SetData(0, DuctAIndex.mcintDuctA_AreaNo, "エリアNo")

            .SetData(1, DuctAIndex.mcintDuctA_Floor, "　系統　")
            .SetData(1, DuctAIndex.mcintDuctA_RommName, "　部　屋　名　")
            .SetData(1, DuctAIndex.mcintDuctA_Area, "　　(㎡)")
            .SetData(1, DuctAIndex.mcintDuctA_Height, "　　(m)")
            .SetData(1, DuctAIndex.mcintDuctA_Kiseki, "　　　(m3)")
            .SetData(1, DuctAIndex.mcintDuctA_VentCnt, "　　　　(回/h)")
            .SetData(1, DuctAIndex.mcintDuctA_NeedQ, "　　(m3/h)")
            .SetData(1, DuctAIndex.mcintDuctA_Q0, "　　　(m3/h)")
            .SetData(1, DuctAIndex.mcintDuctA_VentCnt2, "　　　　(回/h)")

            '合計行
            .SetData(2, DuctAIndex.mcintDuctA_Floor, "")
            .SetData(2, DuctAIndex.mcintDuctA_RommName, "   　　合計→")
            .SetData(2, DuctAIndex.mcintDuctA_Area, "")
            .SetData(2, DuctAIndex.mcintDuctA_Height, "")
            .SetData(2, DuctAIndex.mcintDuctA_Kiseki, "")
            .SetData(2, DuctAIndex.mcintDuctA_VentCnt, "")
            .SetData(2, DuctAIndex.mcintDuctA_NeedQ, "")
            .SetData(2, DuctAIndex.mcintDuctA_Q0, "")
            .SetData(2, DuctAIndex.mcintDuctA_VentCnt2, "")

            .SelectionMode = SelectionModeEnum.Cell
            .FocusRect = FocusRectEnum.None
            .AllowResizing = AllowResizingEnum.Columns

            'セル結合
            .AllowMerging = AllowMergingEnum.Custom

            Dim crA As CellRange
            crA = .GetCellRange(0, DuctAIndex.mcintDuctA_Floor, 2, DuctAIndex.mcintDuctA_Floor)
            .MergedRanges.Add(crA)
            crA = .GetCellRange(0, DuctAIndex.mcintDuctA_RommName, 1, DuctAIndex.mcintDuctA_RommName)
            .MergedRanges.Add(crA)

            .AllowSorting = AllowSortingEnum.None
        End With

        With frmMain.flexDuctB

            ' flexDuctB gets 17 columns, one per DuctBIndex member, and no captions here; only the
            ' floor and notch columns are merged over rows 0 to 2 and the product number over rows
            ' 0 to 1.
            .Rows.Count = 9
            .Cols.Count = 17

            .Rows.Fixed = 3
            .Cols.Fixed = 0

            .SelectionMode = SelectionModeEnum.Cell
            .FocusRect = FocusRectEnum.None
            .AllowResizing = AllowResizingEnum.Columns

            'セル結合
            .AllowMerging = AllowMergingEnum.Custom

            Dim crA As CellRange

            crA = .GetCellRange(0, DuctBIndex.mcintDuctB_Floor, 2, DuctBIndex.mcintDuctB_Floor)
            .MergedRanges.Add(crA)
            crA = .GetCellRange(0, DuctBIndex.mcintDuctB_Hinban, 1, DuctBIndex.mcintDuctB_Hinban)
            .MergedRanges.Add(crA)
            crA = .GetCellRange(0, DuctBIndex.mcintDuctB_Noti, 2, DuctBIndex.mcintDuctB_Noti)
            .MergedRanges.Add(crA)

            .AllowSorting = AllowSortingEnum.None
        End With

        With frmMain.flexDuctC
            ' flexDuctC has 14 columns, matching DuctCIndex up to HontID, and two fixed rows;
            ' unlike the other grids it gets no merging or sorting setting.
            .Rows.Count = 10
            .Cols.Count = 14

            .Rows.Fixed = 2
            .Cols.Fixed = 0

            .SetData(0, DuctCIndex.Floor, "　系統　")
            .SetData(0, DuctCIndex.RoomName, "部　屋　名　")
            .SetData(0, DuctCIndex.Hinban, "換気設備機器")
            ' vbNewLine breaks a caption over several lines inside one header cell.
            .SetData(0, DuctCIndex.Noti, "  風量ノッチ" & vbNewLine & " (給排共通)" & vbNewLine & "  　または" & vbNewLine & " (給気/排気)")
            .SetData(0, DuctCIndex.Hantei, "判定")
            .SetData(0, DuctCIndex.VentCnt, "換気" & vbNewLine & "回数")
            .SetData(0, DuctCIndex.NeedQ, "必要" & vbNewLine & "換気量")
            .SetData(0, DuctCIndex.Q0, "機器風量" & vbNewLine & "(有効換気量)")
            .SetData(0, DuctCIndex.OutQ, "排気機" & vbNewLine & "による" & vbNewLine & "排気量")
            .SetData(0, DuctCIndex.InQ, "給気機" & vbNewLine & "による" & vbNewLine & "給気量")

            .SetData(1, DuctCIndex.Floor, "　系統　")
            .SetData(1, DuctCIndex.RoomName, "　部　屋　名　")
            ' Row 1 gives units only to the numeric columns; the text columns get empty captions.
            .SetData(1, DuctCIndex.Hinban, "")
            .SetData(1, DuctCIndex.Noti, "")
            .SetData(1, DuctCIndex.Hantei, "")
            .SetData(1, DuctCIndex.VentCnt, "　(回/h)")
            .SetData(1, DuctCIndex.NeedQ, "　(m3/h)")
            .SetData(1, DuctCIndex.Q0, "　　(m3/h)")
            .SetData(1, DuctCIndex.OutQ, "　(m3/h)")
            .SetData(1, DuctCIndex.InQ, "　(m3/h)")

            .SelectionMode = SelectionModeEnum.Cell
            .FocusRect = FocusRectEnum.None
            .AllowResizing = AllowResizingEnum.Columns

        End With

        strDevCap = ""

        'セット名の収集
        frmMain.lstRoom2.Items.Clear()
        ' lstFloor is cleared before SetCode is given it with "Floor" and "Name", so a repeated
        ' call doesn't leave a second copy of the entries.
        frmMain.lstFloor.Items.Clear()

        SetCode("Floor", "Name", frmMain.lstFloor)

        strDevice = "|"

        For i = 0 To frmMain.lstFloor.Items.Count - 1
            If i > 0 Then
                strDevice = strDevice & "|"
            End If

            strDevice = strDevice & frmMain.lstFloor.Items(i)
        Next i

        For i = 0 To frmMain.lstRoom2.Items.Count - 1
            If i > 0 Then
                strDevCap = strDevCap & "|"
            Else
                strDevCap = "|"
            End If

            strDevCap = strDevCap & "#" & frmMain.lstRoom2.Items(i) & ";" & frmMain.lstRoom2.Items(i)
        Next i

        mintSizeRev = 1
    End Sub

    ''' <summary>
    ''' Recomputes one flexDuctA data row. The rate in column 5 (mcintDuctA_VentCnt) may be lowered
    ''' by ceiling height and is written back, and column 6 (mcintDuctA_NeedQ) becomes area (column
    ''' 2) times height (column 3), passed through fRound_Cap, times that rate.
    ''' </summary>
    Public Sub CalcNeedQforflexDuctA(ByVal intRow As Short)
        Dim decVent As Decimal
        Dim decArea As Decimal
        Dim decHeight As Decimal
        Dim decQ As Decimal
        Dim intVentChk As Short
        intVentChk = 0
        ' Every tblBukken row is read and the last one's VentChk wins; a blank value gives 0,
        ' which leaves the entered rate unchanged.
        gcmd.CommandText = "select * from tblBukken "
        gdbRD = gcmd.ExecuteReader()
        Do While gdbRD.Read()
            If gdbRD("VentChk").ToString() = "" Then
                intVentChk = 0
            Else
                intVentChk = CIntSafty(gdbRD("VentChk"))
            End If
        Loop
        gdbRD.Close()

        decVent = CDecSafty(frmMain.flexDuctA.Item(intRow, 5))
        ' Only rates equal to 0.3, 0.5 or 0.7 are lowered; a Decimal 0.50 equals 0.5D, and other
        ' rates pass through. Example: rate 0.5 at height 3.0 is not below 2.9 but is below 3.9,
        ' so 0.4 is used.
        If intVentChk = 1 Then
            decHeight = CDecSafty(frmMain.flexDuctA.Item(intRow, 3))
            Select Case decVent
                Case 0.3D
                    If decHeight < 3.5 Then
                        decQ = 0.3
                    ElseIf decHeight < 6.9 Then
                        decQ = 0.2
                    ElseIf decHeight < 13.8 Then
                        decQ = 0.1
                    Else
                        decQ = 0.05
                    End If

                Case 0.5D
                    If decHeight < 2.9 Then
                        decQ = 0.5
                    ElseIf decHeight < 3.9 Then
                        decQ = 0.4
                    ElseIf decHeight < 5.8 Then
                        decQ = 0.3
                    ElseIf decHeight < 11.5 Then
                        decQ = 0.2
                    Else
                        decQ = 0.1
                    End If

                Case 0.7D
                    If decHeight < 2.7 Then
                        decQ = 0.7
                    ElseIf decHeight < 3.3 Then
                        decQ = 0.6
                    ElseIf decHeight < 4.1 Then
                        decQ = 0.5
                    ElseIf decHeight < 5.4 Then
                        decQ = 0.4
                    ElseIf decHeight < 8.1 Then
                        decQ = 0.3
                    ElseIf decHeight < 16.1 Then
                        decQ = 0.2
                    Else
                        decQ = 0.1
                    End If

                Case Else
                    decQ = decVent
            End Select
        Else
            decQ = decVent
        End If

        ' The adjusted rate replaces the entered one in the grid, so the row shows the rate the
        ' volume below was computed with.
        frmMain.flexDuctA.Item(intRow, 5) = decQ

        decArea = CDecSafty(frmMain.flexDuctA.Item(intRow, 2))
        decHeight = CDecSafty(frmMain.flexDuctA.Item(intRow, 3))

        Dim decArea2 As Decimal
        Dim decQ2 As Decimal

        ' With 12 m² and 2.5 m the product 30 goes through fRound_Cap(0, …), then e.g. 30 × 0.5 =
        ' 15 goes through fRound_Cap(1, …); the volume itself is not written to the
        ' mcintDuctA_Kiseki column here.
        decArea2 = fRound_Cap(0, decArea * decHeight)
        decVent = decQ
        decQ2 = decArea2 * decVent
        decQ2 = fRound_Cap(1, decQ2)

        frmMain.flexDuctA.Item(intRow, 6) = decQ2

    End Sub

    ''' <summary>
    ''' Height table of CalcNeedQforflexDuctA without the tblBukken check, so the caller decides
    ''' whether it applies. A height equal to a bound falls into the next band, and rates other than
    ''' 0.3, 0.5 and 0.7 leave the Select and come back unchanged. Example: rate 0.7 at height 4.5
    ''' is not below 4.1 but below 5.4, so 0.4 is returned.
    ''' </summary>
    Public Function CalcNeedQforflexDuctC(ByVal decVent As Decimal, ByVal decHeight As Decimal) As Decimal
        Select Case decVent
            Case 0.3D
                If decHeight < 3.5 Then
                    Return 0.3
                ElseIf decHeight < 6.9 Then
                    Return 0.2
                ElseIf decHeight < 13.8 Then
                    Return 0.1
                Else
                    Return 0.05
                End If

            Case 0.5D
                If decHeight < 2.9 Then
                    Return 0.5
                ElseIf decHeight < 3.9 Then
                    Return 0.4
                ElseIf decHeight < 5.8 Then
                    Return 0.3
                ElseIf decHeight < 11.5 Then
                    Return 0.2
                Else
                    Return 0.1
                End If

            Case 0.7D
                If decHeight < 2.7 Then
                    Return 0.7
                ElseIf decHeight < 3.3 Then
                    Return 0.6
                ElseIf decHeight < 4.1 Then
                    Return 0.5
                ElseIf decHeight < 5.4 Then
                    Return 0.4
                ElseIf decHeight < 8.1 Then
                    Return 0.3
                ElseIf decHeight < 16.1 Then
                    Return 0.2
                Else
                    Return 0.1
                End If

            Case Else

        End Select

        Return decVent
    End Function

    ''' <summary>
    ''' Fetches the notch tables for the strHinban/strHinbanH pair through Get_Q_HinS1New and
    ''' returns the chosen notch's entries through sngQ0, sngQ and sngQ1; strNoti is only cleared.
    ''' The result is True whenever the lookup and indexing complete.
    ''' </summary>
    Public Function GetNonDuctQ(ByVal strHinban As String, ByVal strHinbanH As String, ByRef sngQ As Single, ByRef sngQ0 As Single, ByRef sngQ1 As Single, ByVal intSelectNotch As Short, _
                          ByVal intNotchType As Short, ByRef strNoti As String) As Boolean

        Dim intSelectNotch2 As Short
        intSelectNotch2 = 1

        Dim strHinban1 As String
        Dim strHinban2 As String

        strHinban1 = strHinban
        strHinban2 = strHinbanH

        '//   #18 2013.12.27 リミックス連動
        '//   #80 2018.10.22 NS-65RC2,121RC3(LEV/INV)のノッチ追加対応
        Dim strRemix As String() = {}
        ' With notch type 2, selections 1 and 2 swap before the lookup, so 1 reads the second
        ' table entry and 2 the first; other selections and other notch types keep their number.
        If intNotchType = 2 Then '//  デバイス(1:Inv/4:Lev/7:BLDC)
            If intSelectNotch = 1 Then
                intSelectNotch2 = 2
            ElseIf intSelectNotch = 2 Then
                intSelectNotch2 = 1
            End If
            If intSelectNotch = 1 Or intSelectNotch = 2 Then intSelectNotch = intSelectNotch2
        ElseIf intNotchType = 1 Then
            intSelectNotch2 = 1
        End If

        GetNonDuctQ = False
        sngQ = 0
        sngQ0 = 0
        sngQ1 = 0
        strNoti = ""

        '//   静圧
        Dim sngStp As Single()
        '//   強制換気量[m3/h]
        Dim sngQhs As Single()
        '//   同時換気量[m3/h]
        Dim sngQhd As Single()
        '//   ノッチ数
        Dim intNotch As Short()
        '//   テーブルの値数
        Dim intNum As Short

        ' ReDim 15 gives 16 elements (0 to 15), so the selected notch, after the 0-to-1 default
        ' below, must be 1 to 16 or the array access throws.
        ReDim sngStp(15)
        ReDim sngQhs(15)
        ReDim sngQhd(15)
        ReDim intNotch(15)

        intNum = 0

        '//   風量（静圧０）、風量（設定静圧）、風量（最大静圧）を取得する　2009/08/28
        Get_Q_HinS1New(strHinban1, strHinban2, sngStp, sngQhs, sngQhd, intNotch, intNum)

        ' Selection 0 is read as notch 1; the arrays are 0-based, so notch n reads index n − 1.
        If intSelectNotch = 0 Then intSelectNotch = 1

        ' All three outputs come from the same index: sngQ0 from sngStp, sngQ from sngQhs, sngQ1
        ' from sngQhd.
        sngQ0 = sngStp(intSelectNotch - 1)
        sngQ = sngQhs(intSelectNotch - 1)
        sngQ1 = sngQhd(intSelectNotch - 1)

        GetNonDuctQ = True

    End Function

    ''' <summary>
    ''' Sets decQ0, decQY and decQ1 to 0 and returns True; neither ID is read.
    ''' </summary>
    Public Function getQhiDuctQ(ByVal intHontID As Short, ByVal intBuzaiID As Short, ByRef decQ0 As Decimal, ByRef decQY As Decimal, ByRef decQ1 As Decimal) As Boolean

        Dim intAppProductKbn As Short
        intAppProductKbn = 0

        decQ0 = 0
        decQY = 0
        decQ1 = 0

        getQhiDuctQ = True
    End Function

    ''' <summary>
    ''' Returns one of three switches from the first tblHinGroupName_ACHRate row of the current plan
    ''' group, chosen by the kind of unit strHinban is. The GetKikiFlg_N flag is tested in a fixed
    ''' order and the first true test decides.
    ''' </summary>
    Public Function getACHRatePaipeSw(ByVal strHinban As String) As Short

        '//   2013.12.06
        Dim sngTempID As Short
        Dim intKikiFlg_N_1 As Integer
        intKikiFlg_N_1 = GetKikiFlg_N(strHinban)
        sngTempID = 0

        ' IsQhi_All and IsKityou_Kabe give 1 (QhiSW); IsPaipe_All, IsSizen_All, IsIppan,
        ' IsYuuatuFan and IsBath_Kabe give 0 (PipeSW); IsSonota gives 9 (OtherSW).
        If IsQhi_All(intKikiFlg_N_1) = 1 Then
            sngTempID = 1
        ElseIf IsPaipe_All(intKikiFlg_N_1) = 1 Then
            sngTempID = 0
        ElseIf IsSizen_All(intKikiFlg_N_1) = 1 Then
            sngTempID = 0
        ElseIf IsIppan(intKikiFlg_N_1) = 1 Then
            sngTempID = 0
        ElseIf IsYuuatuFan(intKikiFlg_N_1) = 1 Then
            sngTempID = 0
        ElseIf IsKityou_Kabe(intKikiFlg_N_1) = 1 Then
            sngTempID = 1
        ElseIf IsBath_Kabe(intKikiFlg_N_1) = 1 Then
            sngTempID = 0
        ElseIf IsSonota(intKikiFlg_N_1) = 1 Then
            sngTempID = 9
        Else
            ' When no test matches, the function leaves before any query and returns 0, the Short
            ' default.
            sngTempID = -1
            Exit Function
        End If

        Dim sngOther As Short
        Dim sngPipe As Short
        Dim sngQhi As Short

        sngPipe = 0
        sngQhi = 0
        sngOther = 0

        ' PlanGroupNo 1 queries through gcnMstHinAutoPESDatabase and any other value through
        ' gcnMstHinAutoSPDatabase; the table and filter are the same.
        If L_W.PlanGroupNo = 1 Then
            gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
        Else
            gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
        End If

        gcmdMstHinAuto.CommandText = "select * from tblHinGroupName_ACHRate" _
                                        & " WHERE GroupNo=" & L_W.PlanGroupNo _
                                        & " ORDER BY RecNo"

        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader()
        ' Exit Do keeps only the lowest RecNo row; with no rows all three switches stay 0 and 0 is
        ' returned.
        Do While gdbRDMstHinAuto.Read()
            sngPipe = CIntSafty(gdbRDMstHinAuto("PipeSW").ToString())
            sngQhi = CIntSafty(gdbRDMstHinAuto("QhiSW").ToString())
            sngOther = CIntSafty(gdbRDMstHinAuto("OtherSW").ToString())
            Exit Do
        Loop
        gdbRDMstHinAuto.Close()

        '//   グループ毎のパイプ設定
        Select Case sngTempID
            Case 0
                getACHRatePaipeSw = sngPipe
            Case 1
                getACHRatePaipeSw = sngQhi
            Case 9
                getACHRatePaipeSw = sngOther
        End Select

    End Function

    ''' <summary>
    ''' Sorts rows on columns 4 to 7 together, ascending, with column 4 as the major key;
    ''' SortFlags.UseColSort makes each column use the Sort setting made just above. In a grid laid
    ''' out by HontaiIndex these are AreaNo, FloorID, ApplyKbn and HontID.
    ''' </summary>
    Public Sub Hontai_Sort(ByRef flexTarget As C1FlexGrid)
        flexTarget.Cols(4).Sort = SortFlags.Ascending
        flexTarget.Cols(5).Sort = SortFlags.Ascending
        flexTarget.Cols(6).Sort = SortFlags.Ascending
        flexTarget.Cols(7).Sort = SortFlags.Ascending
        flexTarget.Sort(SortFlags.UseColSort, 4, 7)
    End Sub

    ''' <summary>
    ''' Column numbers of flexDuctA, 0 to 10; CalcNeedQforflexDuctA's literal columns 2, 3, 5 and 6
    ''' are Area, Height, VentCnt and NeedQ here.
    ''' </summary>
    Enum DuctAIndex
        mcintDuctA_Floor
        mcintDuctA_RommName
        mcintDuctA_Area
        mcintDuctA_Height
        mcintDuctA_Kiseki
        mcintDuctA_VentCnt
        mcintDuctA_NeedQ
        mcintDuctA_Q0
        mcintDuctA_VentCnt2
        mcintDuctA_AreaNo
        mcintDuctA_RoomID
    End Enum

    ''' <summary>
    ''' Column numbers of flexDuctB, 0 to 16; mcintDuctB_RoomName (2) and mcintDuctB_RommName (8)
    ''' are separate columns.
    ''' </summary>
    Enum DuctBIndex
        mcintDuctB_ApplyKbn
        mcintDuctB_Floor
        mcintDuctB_RoomName
        mcintDuctB_Hinban
        mcintDuctB_OutQ
        mcintDuctB_CalcQ
        mcintDuctB_InQ
        mcintDuctB_Noti
        mcintDuctB_RommName
        mcintDuctB_NeedQ
        mcintDuctB_Daisu
        mcintDuctB_RoomID
        mcintDuctB_RoomIDSub
        mcintDuctB_FloorID
        mcintDuctB_LineNo
        mcintDuctB_AreaNo
        mcintDuctB_ApplyKbnCode
    End Enum

    ''' <summary>
    ''' Each member's value is the column number in flexDuctC. The column count of 14 depends on
    ''' the members up to HontID; the names after it are other names for columns among them.
    ''' </summary>
    Enum DuctCIndex
        Floor
        RoomName
        Hinban
        Noti
        Hantei
        VentCnt
        NeedQ
        Q0
        OutQ
        InQ
        FloorID
        RoomID
        LineNo
        HontID
        ' 011 (換気計算書) reads these names: the room that groups the rows, the system (floor) name, the notch and
        ' the unit's flexSystem2 row, as the fill writes them.
        FanID = RoomID
        HontName = Floor
        Tkiki = Noti
        mauntID = LineNo
    End Enum

    ''' <summary>
    ''' Distinct positions run from Floor (0) to BCFD (31); the names below reuse or extend them.
    ''' </summary>
    Enum HontaiIndex
        Floor
        ProductNo
        Syu
        Dsize
        AreaNo
        FloorID
        ApplyKbn
        HontID
        BuzaiID
        Kobetu
        KikiType
        TypeName
        RAQ1
        RAP1
        RASelectNotch
        SAQ1
        SAP1
        SASelectNotch
        NotchCnt
        NotchType
        SelectNotch
        Opt
        RAQdev
        SAQdev
        Filter1
        Filter2
        BR1
        BR2
        TypeFlg
        KikiFlg_N
        Rotation
        BCFD
        ' Appended: 011's names for columns ReadHontaiData fills (019's twins of its readers read them as Syu, Kobetu, ProductNo, Opt, BuzaiID; GetInOut takes a KikiFlg_N).
        PQ_DanDo = Syu
        Hz = Kobetu
        SiyouBuzai = ProductNo
        AddHinban = Opt
        SiyouBuzaiID = BuzaiID
        D_KikiMaxFrom = KikiFlg_N
        ' Appended: 011 reads these; no table holds them (no loader).
        GyomuHinban = BCFD + 1
        N_INVoltage
        N_INAPD
        OutVoltage
        OutAPD
    End Enum

    ''' <summary>
    ''' Distinct positions run from Floor (0) to PaipeNonUse_Flg (34).
    ''' </summary>
    Enum BuzaiIndex
        Floor
        HontID
        BuzaiID
        Hinban
        Kigou
        Syu
        Name
        P1
        Dsize
        Dlen
        Dpos
        Mas
        FloorName
        RoomName
        RoomID
        Dsyu
        Dp1
        DlenZ
        DposZ
        Ring_Sw
        FloorID
        PaipeSw_Flg
        PaipeDpos_Flg
        IAQ_SW
        AreaNo
        ApplyKbn
        SWHinban
        LVHinban
        Qcheck_G
        Qcheck_H
        zetaRA
        zetaSA
        DsizeW
        DsizeH
        PaipeNonUse_Flg
        ' Appended: 011's names for columns ReadBuzaiData fills (019's twin of its reader reads them as BuzaiID, FloorName, RoomName).
        D_BuzaiID = BuzaiID
        L_W = FloorName
        AppHight = RoomName
    End Enum

    ''' <summary>
    ''' HontID (0) and BuzaiID (1) lead; the A, B and C groups follow at 4 to 5, 6 to 8 and 9 to 11.
    ''' </summary>
    Enum BuzaiKitchenIndex
        HontID
        BuzaiID
        Width
        Length
        Width_A
        Length_A
        Width_B
        Length_B
        Distance_B
        Width_C
        Length_C
        Distance_C
        Syu
        zeta
        GF_Pa
        GF_Flg
        Box_Flg
    End Enum

    Enum BuzaiPACIndex
        HontID
        BuzaiID
        BuHinban
        Daisu
        RecNo
        Kubun
    End Enum

    Enum KouseiPACIndex
        HontID
        BuzaiID
        K_No
        Hinban
        Kubun
    End Enum

    Enum BuzaiYuatuIndex
        HontID
        BuzaiID
        Buzai_1
        BuHinban_1
        Buzai_2
        BuHinban_2
        Buzai_3
        BuHinban_3
        Buzai_4
        BuHinban_4
        Buzai_GF
    End Enum

    Enum BuzaiVHSIndex
        HontID
        BuzaiID
        Width
        Length
        f
        Syu
        zeta

        ''' <summary>
        ''' Blank lines in an enum don't affect numbering, so Box_SizeFlg is 7, right after zeta
        ''' (6).
        ''' </summary>
        Box_SizeFlg
        Box_W
        Box_L
        Box_H
        Box_zeta
    End Enum

    Enum BuzaiQhi24Index
        HontID
        BuzaiID

        ''' <summary>
        ''' Q0, QY and Q1 are 2 to 4; the five part and product pairs follow from 5 to 14.
        ''' </summary>
        Q0
        QY
        Q1

        Buzai_1
        BuHinban_1
        Buzai_2
        BuHinban_2
        Buzai_3
        BuHinban_3
        Buzai_4
        BuHinban_4
        Buzai_5
        BuHinban_5
    End Enum

    Enum BunpaiIndex
        BuzaiID
        Hinban
        Max
        DevCal
        AiteID
        Dev
        Dsize
    End Enum

    ''' <summary>
    ''' After the six leading members (0 to 5), five slots of ID, IDSub and HoodID follow in threes:
    ''' slot n starts at 6 + 3 × (n − 1), so ID3 is 12.
    ''' </summary>
    Enum LocalIndex
        HontID
        RASA
        TanNo
        BuzaiID
        CalcQ1
        CalcQ1_Effect
        ID
        IDSub
        HoodID
        ID2
        IDSub2
        HoodID2
        ID3
        IDSub3
        HoodID3
        ID4
        IDSub4
        HoodID4
        ID5
        IDSub5
        HoodID5
    End Enum

    Enum ConnIndex
        BuzaiID_1
        BuzaiID_2
        Dsize
        Dlen
        Dpos

        ''' <summary>
        ''' The blank line doesn't break numbering: FloorName is 5, right after Dpos (4).
        ''' </summary>
        FloorName
        RoomName
        RoomID
        Dsyu
    End Enum

End Module
