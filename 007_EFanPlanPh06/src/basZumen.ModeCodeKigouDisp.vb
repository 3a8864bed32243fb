' Supplies the drawing-mode, label, index and record types for plan drawings, plus the legend
' flags that decide which equipment symbols are drawn. SetLegendInit loads the flags for one plan
' group from the master database into global variables. SetKigouDispDATA then copies them into the
' shared KigouDisp record, and IsKigouDraw reads that record for one symbol code, so the three
' must run in that order for current settings to apply. getHoodCLR separately resolves a hood's
' colour name from a room or body record through its part number.
Partial Module basZumen

    ''' <summary>
    ''' Interaction modes for the drawing surface; most shapes come as a Start/Drag or Start/Plot
    ''' pair, and every value is numbered explicitly, so a new member needs a number no other member
    ''' uses.
    ''' </summary>
    Public Enum ModeCode
        mcintModeNone = 0
        mcintModeZoom = 1
        mcintModeSelect = 2
        mcintModeScaleBox = 3
        mcintModeRoomArea = 4
        mcintModeExceptionArea = 5
        mcintModeLabelBoxStart = 6
        mcintModeLabelBoxDrag = 7
        mcintModeBoxStart = 8
        mcintModeBoxDrag = 9
        mcintModeFillBoxStart = 10
        mcintModeBoxStartNonArea = 11
        mcintModeBoxDragNonArea = 12
        mcintModeFillBoxDrag = 13
        mcintModeLineStart = 14
        mcintModeLineDrag = 15
        mcintModeFatLineStart = 16
        mcintModeFatLineDrag = 17
        mcintModeFatLine2Start = 18
        mcintModeFatLine2Drag = 19
        mcintModeArrowStart = 20
        mcintModeArrowDrag = 21


        mcintModeBezierStart = 22
        mcintModeBezierPlot = 23

        mcintModeBezier2Start = 24
        mcintModeBezier2Plot = 25
        mcintModeBezier21Start = 26
        mcintModeBezier21Plot = 27
        mcintModeBezier22Start = 28
        mcintModeBezier22Plot = 29

        mcintModeBoxMove = 30
        mcintModeBoxMove3 = 31
        mcintModeBoxChangeLT = 32
        mcintModeBoxChangeT = 33
        mcintModeBoxChangeRT = 34
        mcintModeBoxChangeR = 35
        mcintModeBoxChangeRB = 36
        mcintModeBoxChangeB = 37
        mcintModeBoxChangeLB = 38
        mcintModeBoxChangeL = 39

        mcintModeSymbolFanMove = 40

        mcintModeLabelBoxMove = 41
        mcintModeLabelBoxChangeStart = 42
        mcintModeLabelBoxChangeEnd = 43
        mcintModeLabelBoxChangeWidth = 44
        mcintModeLabelBoxChangeWidthHeight = 45
        mcintModeLabelBoxChangeHeight = 46


        mcintModeLineMove = 47
        mcintModeLineChangeStart = 48
        mcintModeLineChangeEnd = 49


        mcintModePictureRectangleMove = 50
        mcintModePictureRectangleChangeLT = 51
        mcintModePictureRectangleChangeRT = 52
        mcintModePictureRectangleChangeRB = 53
        mcintModePictureRectangleChangeLB = 54

        mcintModeTextRectangleMove = 55

        'BezierCurve
        mcintModeBezierChangeControl = 56
        mcintModeBezierChangeStart = 57
        mcintModeBezierChangeEnd = 58

        mcintModeBoxChangeLTY = 59
        mcintModeBoxChangeRTY = 60
        mcintModeBoxChangeRBY = 61
        mcintModeBoxChangeLBY = 62

        mcintModeRangeBox = 63

        mcintModeBezier3Start = 64
        mcintModeBezier3Plot = 65
        mcintModeBezierChangeControl3 = 66
        mcintModeBezierChangeStart3 = 67
        mcintModeBezierChangeEnd3 = 68

        mcintModeAreaBoxStart = 69
        mcintModeAreaBoxPlot = 70
        mcintModeAreaBoxChangeControl = 71
        mcintModeAreaBoxChangeStart = 72
        mcintModeAreaBoxChangeEnd = 73

    End Enum


    Public Enum LabelCode
        mcintLabelCost0 = 0
        mcintLabelCost1 = 1
        mcintLabelHz = 2
        mcintLabelPower = 3
        mcintLabelPowerPrice = 4
        mcintLabelKankiType = 5
        mcintLabelSystem = 6
        mcintLabelKanriNo = 7
        mcintLabelArea = 8
        mcintLabelHeight = 9
        mcintLabelKiseki = 10
        mcintLabelVentCnt = 11
        mcintLabelNeedQ = 12
        mcintLabelCostPow = 13
        mcintLabelCostPowCal = 14
        mcintLabelCostPowQ = 15
    End Enum

    Public Enum DuctBuzaiIndex
        mcintDuctBuzaiIdx_RecNo = 0
        mcintDuctBuzaiIdx_GroupNo = 1
        mcintDuctBuzaiIdx_Name = 2
        mcintDuctBuzaiIdx_BuHinban = 3
    End Enum

    Public Enum SymbolIdx
        Groop = 0
        Symbol = 1
        Symbol2 = 2
        Name = 3
        Code = 4
        KikiFlg = 5
        HinName = 6
        SymbolName = 7
    End Enum

    ''' <summary>
    ''' Per-symbol-class display flags; SW acts as a master switch, because IsKigouDraw returns 0
    ''' whenever SW is 0, whatever the other fields hold.
    ''' </summary>
    Public Structure KigouDisp_DATA
        Dim SW As Short
        Dim Fan As Short
        Dim Filterunit As Short
        Dim Grille As Short
        Dim Hood As Short
        Dim Branch_C As Short
        Dim Branch_Y As Short
        Dim Branch_T As Short
        Dim Branch_K As Short
        Dim Branch_M As Short
        Dim Branch_sT As Short
    End Structure

    Structure POINTAPI
        Dim X As Integer
        Dim Y As Integer
    End Structure

    Structure BaseLINE_DATA
        Dim SW As Short
        Dim ZumenID As Integer
        Dim BuzaiID As Short
        Dim Base_X As Integer
        Dim Base_Y As Integer
        Dim HozyoSW As Short
        Dim HozyoPit As Short
    End Structure

    Structure POINTPROP
        Dim Face As String
        Dim Syu As String
        Dim Dsize As Short
        Dim DsizeW As Short
        Dim DsizeH As Short
    End Structure

    Structure PAC_Set_DATA
        Dim SW As Short
        Dim HontID As Short
        Dim HontBuzaiID As Short '本体部材ID
        Dim SetHinban As String
        Dim BuzaiID As Short
        Dim K_No As Short
        Dim Hinban As String
    End Structure

    ''' <summary>
    ''' Resets every legend global to 0 and then overwrites them from the first
    ''' tblHinGroupName_ACHRate row of the given group, so a group with no row leaves all flags at
    ''' 0.
    ''' </summary>
    Public Sub SetLegendInit(ByVal intPlanGroupNo As Short)
        '凡例設定データの初期化
        Dim strWork As String

        gintLegend_Notch_M = 0 '2007/08/20

        gintLegend_fan = 0
        gintLegend_filterunit = 0
        gintLegend_grille = 0
        gintLegend_hood = 0
        gintLegend_branch = 0
        gintLegend_duct = 0

        gintLegend_switch = 0
        gintLegend_Reset_Hood = 0

        ' Both master databases are opened here, because which connection the query uses depends
        ' on L_W.PlanGroupNo, not on the intPlanGroupNo argument.
        Call OpenAutoPESDB()
        Call OpenAutoSPDB()

        '凡例設定
        If L_W.PlanGroupNo = 1 Then
            ' Plan group 1 reads the PES master; any other group number reads the SP master.
            gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
        Else
            gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
        End If

        ' Rows come back in RecNo order, so the row with the lowest RecNo for the group is the one
        ' that supplies the settings.
        gcmdMstHinAuto.CommandText = "select * from tblHinGroupName_ACHRate " & _
                                     "WHERE GroupNo=" & CStr(intPlanGroupNo) & " " & _
                                     "ORDER BY RecNo"
        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader

        ' The loop body runs at most once: the Exit Do after the first row means later rows are
        ' never read.
        Do Until gdbRDMstHinAuto.Read = False
            strWork = gdbRDMstHinAuto("legend_notch").ToString '2007/08/20 NOTCHマーク追加
            gintLegend_Notch_M = CIntSafty(strWork)

            strWork = gdbRDMstHinAuto("legend_fan").ToString
            gintLegend_fan = CIntSafty(strWork)

            strWork = gdbRDMstHinAuto("legend_filterunit").ToString
            gintLegend_filterunit = CIntSafty(strWork)

            strWork = gdbRDMstHinAuto("legend_grille").ToString
            gintLegend_grille = CIntSafty(strWork)

            strWork = gdbRDMstHinAuto("legend_hood").ToString
            gintLegend_hood = CIntSafty(strWork)

            strWork = gdbRDMstHinAuto("legend_branch").ToString
            gintLegend_branch = CIntSafty(strWork)

            strWork = gdbRDMstHinAuto("legend_duct").ToString
            gintLegend_duct = CIntSafty(strWork)

            strWork = gdbRDMstHinAuto("legend_switch").ToString
            gintLegend_switch = CIntSafty(strWork)

            strWork = gdbRDMstHinAuto("reset_hood").ToString
            gintLegend_Reset_Hood = CIntSafty(strWork)

            Exit Do
        Loop

        gdbRDMstHinAuto.Close()
    End Sub

    ''' <summary>
    ''' SW is not set here, so drawing stays governed by whatever SW already holds; every branch
    ''' field receives the same gintLegend_branch value, so all branch symbol types switch on or off
    ''' together.
    ''' </summary>
    Public Sub SetKigouDispDATA()

        KigouDisp.Fan = gintLegend_fan
        KigouDisp.Filterunit = gintLegend_filterunit
        KigouDisp.Grille = gintLegend_grille
        KigouDisp.Hood = gintLegend_hood
        KigouDisp.Branch_C = gintLegend_branch
        KigouDisp.Branch_Y = gintLegend_branch
        KigouDisp.Branch_T = gintLegend_branch
        KigouDisp.Branch_K = gintLegend_branch
        KigouDisp.Branch_M = gintLegend_branch
        KigouDisp.Branch_sT = gintLegend_branch 'Y分岐の二等辺三角形
    End Sub


    ''' <summary>
    ''' Returns the display flag for the symbol code at index 1 of the comma-split input, or 0 when
    ''' nothing was split, the master switch is off, or the code matches no case.
    ''' </summary>
    Public Function IsKigouDraw(ByVal strStrings As String) As Short
        '図面上の記号を描画するか返す

        Dim intCnt As Short
        Dim strBuf(-1) As String
        Dim strStr As String = ","
        Dim wintRtn As Short = 0

        ' strBuf is resized by the split, and intCnt is the only guard before strBuf(1) is read.
        intCnt = SplitStringByDelimiter(strStrings, strBuf, strStr)

        If intCnt = 0 Then
            wintRtn = 0
            GoTo IsKigouDraw_end
        End If

        ' Checked after the split so that an empty input and a switched-off display both give 0.
        If KigouDisp.SW = 0 Then
            wintRtn = 0
            GoTo IsKigouDraw_end
        End If

        ' Matching is case-sensitive: "C" and "c" share Branch_C, but "T" reads Branch_T and "t"
        ' reads Branch_sT. For example, after SetKigouDispDATA with gintLegend_branch = 1, both
        ' "T" and "t" return 1, because both fields were copied from that one value.
        Select Case strBuf(1)
            Case "D", "V", "v"
                wintRtn = KigouDisp.Fan
                GoTo IsKigouDraw_end

            Case "J"
                wintRtn = KigouDisp.Filterunit
                GoTo IsKigouDraw_end

            Case "A", "G", "H", "X", "Y", "h", "a"
                wintRtn = KigouDisp.Grille
                GoTo IsKigouDraw_end

            Case "E", "F"
                wintRtn = KigouDisp.Hood
                GoTo IsKigouDraw_end

            Case "C", "c"
                wintRtn = KigouDisp.Branch_C
                GoTo IsKigouDraw_end

            Case "B"
                wintRtn = KigouDisp.Branch_Y
                GoTo IsKigouDraw_end

            Case "T"
                wintRtn = KigouDisp.Branch_T
                GoTo IsKigouDraw_end

            Case "K"
                wintRtn = KigouDisp.Branch_K
                GoTo IsKigouDraw_end

            Case "M"
                wintRtn = KigouDisp.Branch_M
                GoTo IsKigouDraw_end

            Case "t"
                wintRtn = KigouDisp.Branch_sT
                GoTo IsKigouDraw_end

        End Select

IsKigouDraw_end:

        IsKigouDraw = wintRtn
    End Function

    ''' <summary>
    ''' Finds the part number of the hood tied to intHontID and returns its Iro_Name from tbl_hood;
    ''' an empty string means no part number was found.
    ''' </summary>
    Public Function getHoodCLR(ByVal strHinban As String, ByVal intHontID As Short, _
                               ByVal intBuzaiID As Short, ByVal intKikiType As Short _
                               ) As String
        '2020/03/12 追加 製図オプションを選択している場合、フードの色かえをいれる

        Dim wstrZumenHiyouHinban As String = ""
        Dim wstrHinban As String = ""

        ' For plan 80 only intHontID filters the query, so intBuzaiID and intKikiType have no
        ' effect on that path.
        If L_W.PlanNo = 80 Then
            gcmd.CommandText = "select * from tblBuzaiD " & _
                                "WHERE HontID=" & CStr(intHontID) & " " & _
                                "ORDER BY ZumenID,HontID,Kigou"
            gdbRD = gcmd.ExecuteReader()
            ' Takes the Hinban of the first row, in ZumenID/HontID/Kigou order, whose Kigou is "E"
            ' or "F"; these are the same codes IsKigouDraw maps to the hood flag.
            Do Until gdbRD.Read = False
                '記号取り出し
                Select Case gdbRD("Kigou").ToString
                    Case "E", "F"
                        wstrHinban = Trim(gdbRD("Hinban").ToString)
                        Exit Do
                    Case Else
                End Select
            Loop
            gdbRD.Close()
        Else
            ' This path uses its own command and reader on gcnDatabase and takes HinbanB from the
            ' first row that matches room, sub-ID, equipment type and Syu=1.
            Dim cmd As New OleDb.OleDbCommand
            Dim rd As OleDb.OleDbDataReader
            cmd.Connection = gcnDatabase
            cmd.CommandText = "select * from tblBuzai " & _
                                     "WHERE RoomID=" & CStr(intHontID) & " " & _
                                     "AND RoomIDSub=" & CStr(intBuzaiID) & " " & _
                                     "AND KikiType=" & CStr(intKikiType) & " " & _
                                     "AND Syu=1 " & _
                                     "ORDER BY RoomID,Syu"
            rd = cmd.ExecuteReader
            Do Until rd.Read = False
                '部品表示用品番
                wstrHinban = Trim(rd("HinbanB").ToString)
                Exit Do
            Loop

            rd.Close()
        End If

        ' When tbl_hood has no matching row, the return value is never assigned, so the caller
        ' gets Nothing rather than an empty string.
        If wstrHinban = "" Then
            getHoodCLR = ""
            Exit Function
        Else
            ' The parameter collection is cleared before use because gcmdMst is shared, and
            ' cleared again afterwards so the next caller starts empty. OleDb binds "?" by
            ' position, so "@Hinban_H" serves only as a label.
            gcmdMst.CommandText = "select * from tbl_hood WHERE Hinban_H=? Order by Hinban_H"
            gcmdMst.Parameters.Clear()
            gcmdMst.Parameters.AddWithValue("@Hinban_H", wstrHinban)
            gdbRDMst = gcmdMst.ExecuteReader

            ' Only the first matching tbl_hood row supplies the colour name.
            Do Until gdbRDMst.Read = False
                getHoodCLR = Trim(gdbRDMst("Iro_Name").ToString)
                Exit Do
            Loop

            gdbRDMst.Close()
            gcmdMst.Parameters.Clear()

        End If


    End Function

End Module
