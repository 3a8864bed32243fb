' Compares the value sngP1 against a min/max band read from tblHinSP_Check for one part, wind code
' and SelectNoti column pair, then declares integer column positions for the module's tables.
' GetSP_Check reuses the shared command gcmdMstHinAuto and reader gdbRDMstHinAuto, so it must not
' run while another caller still has that reader open; it closes the reader itself before
' returning. L_W.PlanGroupNo chooses the connection and, with L_W.Hz, also filters the rows, so
' both must be set before the call. In several enums some names are aliases sharing an earlier
' member's value, so two names can address one column.
Option Strict Off
Option Explicit On

Imports System.Math

Partial Module basSetDuctA

    '############################################################################
    'ＳＰCheck
    '############################################################################
    Public Function GetSP_Check(ByVal strHinban As String, ByVal sngP1 As Single, ByVal SelectRASA As Short, ByVal SelectNoti As Short, ByRef sngChkSeiatu As Single, ByRef sngChkSeiatuMax As Single) As Short

        '■■■2014/09/19ライブラリ版ver10.4.1
        Dim strHinban2 As String
        Dim strRASA As String

        ' MainPN is matched against the value GetMainPN derives from strHinban, not against
        ' strHinban itself.
        strHinban2 = GetMainPN(strHinban)

        strRASA = "EA"
        ' Any SelectRASA other than 0 or 1 keeps the EA default, so an out-of-range code selects
        ' the EA rows.
        Select Case SelectRASA
            Case 0
                strRASA = "EA"
            Case 1
                strRASA = "SA"
        End Select

        ' Starting at 0 means every path that does not set 1 returns 0.
        GetSP_Check = 0

        ' Group 1 reads from the PES connection and every other group number from the SP
        ' connection; the same number is also a WHERE filter.
        If L_W.PlanGroupNo = 1 Then
            gcmdMstHinAuto.Connection = gcnMstHinAutoPESDatabase
        Else
            gcmdMstHinAuto.Connection = gcnMstHinAutoSPDatabase
        End If
        ' Clearing first drops parameters a previous user of the shared command left behind, so
        ' the single ? placeholder is bound only to the part key.
        gcmdMstHinAuto.Parameters.Clear()
        ' GroupNo and Hz are numbers written into the text with CStr, the part key goes through
        ' the parameter, and wind takes the EA or SA code chosen above.
        gcmdMstHinAuto.CommandText = _
            "select * from tblHinSP_Check WHERE GroupNo=" & CStr(L_W.PlanGroupNo) & " AND MainPN=? AND wind='" & strRASA & "' AND Hz=" & CStr(L_W.Hz) & " Order by GroupNo,MainPN"
        gcmdMstHinAuto.Parameters.AddWithValue("@MainPN", strHinban2)

        gdbRDMstHinAuto = gcmdMstHinAuto.ExecuteReader
        ' Clearing again right after execution leaves the shared command empty for its next user;
        ' the open reader already holds the results.
        gcmdMstHinAuto.Parameters.Clear()

        ' With no row for this group, part, wind and frequency, the caller gets 0 and a band of 0
        ' to 9999.
        If gdbRDMstHinAuto.HasRows = False Then

            GetSP_Check = 0

            sngChkSeiatu = 0
            sngChkSeiatuMax = 9999

        Else

            ' Only one row is used: the loop always leaves through Exit Do after its first pass,
            ' so with several matching rows the first one returned decides.
            Do While gdbRDMstHinAuto.Read

                ' SelectNoti picks the pair n1_Min/n1_Max through n16_Min/n16_Max, for example 3
                ' reads n3_Min and n3_Max; any other value sets the band to 0 to 9999, which then
                ' returns 0.
                Select Case SelectNoti
                    Case 1
                        sngChkSeiatu = CSngSafty(gdbRDMstHinAuto.GetValue(gdbRDMstHinAuto.GetOrdinal("n1_Min")).ToString)
                        sngChkSeiatuMax = CSngSafty(gdbRDMstHinAuto.GetValue(gdbRDMstHinAuto.GetOrdinal("n1_Max")).ToString)
                    Case 2
                        sngChkSeiatu = CSngSafty(gdbRDMstHinAuto.GetValue(gdbRDMstHinAuto.GetOrdinal("n2_Min")).ToString)
                        sngChkSeiatuMax = CSngSafty(gdbRDMstHinAuto.GetValue(gdbRDMstHinAuto.GetOrdinal("n2_Max")).ToString)
                    Case 3
                        sngChkSeiatu = CSngSafty(gdbRDMstHinAuto.GetValue(gdbRDMstHinAuto.GetOrdinal("n3_Min")).ToString)
                        sngChkSeiatuMax = CSngSafty(gdbRDMstHinAuto.GetValue(gdbRDMstHinAuto.GetOrdinal("n3_Max")).ToString)
                    Case 4
                        sngChkSeiatu = CSngSafty(gdbRDMstHinAuto.GetValue(gdbRDMstHinAuto.GetOrdinal("n4_Min")).ToString)
                        sngChkSeiatuMax = CSngSafty(gdbRDMstHinAuto.GetValue(gdbRDMstHinAuto.GetOrdinal("n4_Max")).ToString)
                    Case 5
                        sngChkSeiatu = CSngSafty(gdbRDMstHinAuto.GetValue(gdbRDMstHinAuto.GetOrdinal("n5_Min")).ToString)
                        sngChkSeiatuMax = CSngSafty(gdbRDMstHinAuto.GetValue(gdbRDMstHinAuto.GetOrdinal("n5_Max")).ToString)
                    Case 6
                        sngChkSeiatu = CSngSafty(gdbRDMstHinAuto.GetValue(gdbRDMstHinAuto.GetOrdinal("n6_Min")).ToString)
                        sngChkSeiatuMax = CSngSafty(gdbRDMstHinAuto.GetValue(gdbRDMstHinAuto.GetOrdinal("n6_Max")).ToString)
                    Case 7
                        sngChkSeiatu = CSngSafty(gdbRDMstHinAuto.GetValue(gdbRDMstHinAuto.GetOrdinal("n7_Min")).ToString)
                        sngChkSeiatuMax = CSngSafty(gdbRDMstHinAuto.GetValue(gdbRDMstHinAuto.GetOrdinal("n7_Max")).ToString)
                    Case 8
                        sngChkSeiatu = CSngSafty(gdbRDMstHinAuto.GetValue(gdbRDMstHinAuto.GetOrdinal("n8_Min")).ToString)
                        sngChkSeiatuMax = CSngSafty(gdbRDMstHinAuto.GetValue(gdbRDMstHinAuto.GetOrdinal("n8_Max")).ToString)
                    Case 9
                        sngChkSeiatu = CSngSafty(gdbRDMstHinAuto.GetValue(gdbRDMstHinAuto.GetOrdinal("n9_Min")).ToString)
                        sngChkSeiatuMax = CSngSafty(gdbRDMstHinAuto.GetValue(gdbRDMstHinAuto.GetOrdinal("n9_Max")).ToString)
                    Case 10
                        sngChkSeiatu = CSngSafty(gdbRDMstHinAuto.GetValue(gdbRDMstHinAuto.GetOrdinal("n10_Min")).ToString)
                        sngChkSeiatuMax = CSngSafty(gdbRDMstHinAuto.GetValue(gdbRDMstHinAuto.GetOrdinal("n10_Max")).ToString)
                    Case 11
                        sngChkSeiatu = CSngSafty(gdbRDMstHinAuto.GetValue(gdbRDMstHinAuto.GetOrdinal("n11_Min")).ToString)
                        sngChkSeiatuMax = CSngSafty(gdbRDMstHinAuto.GetValue(gdbRDMstHinAuto.GetOrdinal("n11_Max")).ToString)
                    Case 12
                        sngChkSeiatu = CSngSafty(gdbRDMstHinAuto.GetValue(gdbRDMstHinAuto.GetOrdinal("n12_Min")).ToString)
                        sngChkSeiatuMax = CSngSafty(gdbRDMstHinAuto.GetValue(gdbRDMstHinAuto.GetOrdinal("n12_Max")).ToString)
                    Case 13
                        sngChkSeiatu = CSngSafty(gdbRDMstHinAuto.GetValue(gdbRDMstHinAuto.GetOrdinal("n13_Min")).ToString)
                        sngChkSeiatuMax = CSngSafty(gdbRDMstHinAuto.GetValue(gdbRDMstHinAuto.GetOrdinal("n13_Max")).ToString)
                    Case 14
                        sngChkSeiatu = CSngSafty(gdbRDMstHinAuto.GetValue(gdbRDMstHinAuto.GetOrdinal("n14_Min")).ToString)
                        sngChkSeiatuMax = CSngSafty(gdbRDMstHinAuto.GetValue(gdbRDMstHinAuto.GetOrdinal("n14_Max")).ToString)
                    Case 15
                        sngChkSeiatu = CSngSafty(gdbRDMstHinAuto.GetValue(gdbRDMstHinAuto.GetOrdinal("n15_Min")).ToString)
                        sngChkSeiatuMax = CSngSafty(gdbRDMstHinAuto.GetValue(gdbRDMstHinAuto.GetOrdinal("n15_Max")).ToString)
                    Case 16
                        sngChkSeiatu = CSngSafty(gdbRDMstHinAuto.GetValue(gdbRDMstHinAuto.GetOrdinal("n16_Min")).ToString)
                        sngChkSeiatuMax = CSngSafty(gdbRDMstHinAuto.GetValue(gdbRDMstHinAuto.GetOrdinal("n16_Max")).ToString)
                    Case Else
                        sngChkSeiatu = 0
                        sngChkSeiatuMax = 9999
                End Select

                ' A stored maximum of 0 is read as no upper limit and becomes 9999, and the caller
                ' receives that 9999 through the ByRef parameter.
                If sngChkSeiatuMax = 0 Then
                    sngChkSeiatuMax = 9999
                End If

                ' A zero minimum returns 0 whatever sngP1 is, so a pair left at 0 never passes.
                If sngChkSeiatu = 0 Then
                    GetSP_Check = 0
                Else

                    ' Both ends are exclusive: sngP1 equal to the minimum returns 0, and so does
                    ' sngP1 equal to a maximum below 9999.
                    If sngP1 > sngChkSeiatu Then

                        ' A maximum of 9999 or more means no upper check, so any sngP1 above the
                        ' minimum returns 1.
                        If sngChkSeiatuMax < 9999 Then

                            If sngP1 >= sngChkSeiatuMax Then
                                GetSP_Check = 0
                            Else
                                GetSP_Check = 1
                            End If

                        Else
                            GetSP_Check = 1
                        End If

                    Else
                        GetSP_Check = 0
                    End If

                End If

                Exit Do
            Loop

        End If

        ' The reader is closed on both the empty and the non-empty path, so the shared reader is
        ' not left open for the next query.
        gdbRDMstHinAuto.Close()

    End Function

    ''' <summary>
    ''' Positions 0 to 6, numbered without gaps.
    ''' </summary>
    Public Enum BunpaiIndex
        BuzaiID = 0
        Hinban = 1
        Max = 2
        DevCal = 3
        AiteID = 4
        Dev = 5
        Dsize = 6
    End Enum

    ''' <summary>
    ''' Members 0 to 33 are distinct positions; later names either alias an earlier member, sharing
    ''' its value, or take new numbers from 34 upward.
    ''' </summary>
    Public Enum BuzaiIndex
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
        ' Appended because the code uses them (frmMain.ReadData, frmPropM, frmPropX, frmUnitSetKabe, 011's linked sheet);
        ' a name that is an existing column under another name points at that column.
        ID = BuzaiID
        ''' <summary>
        ''' KikiID resolves to 1 and FloorID2 to 20, so either name reads the same column as HontID
        ''' or FloorID.
        ''' </summary>
        KikiID = HontID
        FloorID2 = FloorID
        KikiFlg = Kigou
        計算書部材ID = BuzaiID
        ''' <summary>
        ''' New positions resume at 34; 42, 45, 46, 48 and 49 are never given explicitly because the
        ''' alias lines at those points in the list reuse earlier values instead.
        ''' </summary>
        FanCnt = 34
        Pos = 35
        画面KBN = 36
        画面系統ID = 37
        KikiFlg_N = 38
        Gouki = 39
        AirCnt = 40
        SetAirCnt = 41
        ' frmUnitSetKabe's UpdateUnitData copies ShisakuID from the unit's row onto the hood and duct rows it adds, with
        ' their symbol (ZKBN: E/F/R) and port kind (ZSFKBN1: OA/EA), as the save (UpdateBuzaiData) and the reload read them.
        ShisakuID = Floor
        ''' <summary>
        ''' Tani is 43 and Yuryo 44, so no member holds 42: ShisakuID sits at that point in the list
        ''' but resolves to Floor, 0.
        ''' </summary>
        Tani = 43
        Yuryo = 44
        ''' <summary>
        ''' ZKBN resolves to 4 and ZSFKBN1 to 5, the Kigou and Syu positions, so a value stored
        ''' under one name is read back under the other.
        ''' </summary>
        ZKBN = Kigou
        ZSFKBN1 = Syu
        ZumenBc = 47
        ''' <summary>
        ''' ZumenBuzai1 is 12 and ZumenBuzai1Kbn is 20, the FloorName and FloorID positions; with
        ''' FloorID2 that gives three names for position 20.
        ''' </summary>
        ZumenBuzai1 = FloorName
        ZumenBuzai1Kbn = FloorID
        ZumenBuzai1YoyakuNo = 50
        ZumenBuzai2 = 51
        ZumenBuzai3 = 52
        ZumenStartX = 53
        ZumenStartY = 54
        ''' <summary>
        ''' AppHight, 55, is the highest value in the enum.
        ''' </summary>
        AppHight = 55
    End Enum

    ''' <summary>
    ''' Width and Length come as a plain set and A, B and C sets, with a Distance only for B and C.
    ''' </summary>
    Public Enum BuzaiKitchenIndex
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

    Public Enum BuzaiPACIndex
        HontID = 0
        BuzaiID = 1
        BuHinban = 2
        Daisu = 3
        RecNo = 4
        Kubun = 5
    End Enum

    ''' <summary>
    ''' Each Buzai_n sits at 3 + 2n with BuHinban_n right after it; for n = 4, Buzai_4 is 11 and
    ''' BuHinban_4 is 12.
    ''' </summary>
    Public Enum BuzaiQhi24Index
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

    Public Enum BuzaiVHSIndex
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

    ''' <summary>
    ''' Buzai_n sits at 2n with BuHinban_n at 2n + 1, for example Buzai_3 at 6 and BuHinban_3 at 7;
    ''' Buzai_GF at 10 has no paired BuHinban member.
    ''' </summary>
    Public Enum BuzaiYuatuIndex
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

    ' ConnIndex: one copy, in 013 basMituTotal.DataTypes.vb (linked).

    Public Enum DuctAIndex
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

    Public Enum DuctBIndex
        ''' <summary>
        ''' mcintDuctB_RoomName at 2 and mcintDuctB_RommName at 11 are different positions, not
        ''' aliases, so the two names never read the same value.
        ''' </summary>
        mcintDuctB_ApplyKbn = 0
        mcintDuctB_Floor = 1
        mcintDuctB_RoomName = 2
        mcintDuctB_Hinban = 3
        mcintDuctB_HinbanDisp = 4
        mcintDuctB_HinbanFDRA = 5
        mcintDuctB_HinbanFDSA = 6
        mcintDuctB_OutQ = 7
        mcintDuctB_CalcQ = 8
        mcintDuctB_InQ = 9
        mcintDuctB_Noti = 10
        mcintDuctB_RommName = 11
        mcintDuctB_NeedQ = 12
        mcintDuctB_Daisu = 13
        mcintDuctB_RoomID = 14
        mcintDuctB_RoomIDSub = 15
        mcintDuctB_FloorID = 16
        mcintDuctB_LineNo = 17
        mcintDuctB_AreaNo = 18
        mcintDuctB_ApplyKbnCode = 19
        mcintDuctB_HontID = 20
        mcintDuctB_SelectNotch = 21
        mcintDuctB_NotchType = 22
    End Enum

    Public Enum DuctCIndex
        Floor = 0
        RoomName = 1
        Hinban = 2
        HinbanDisp = 3
        HinbanFDRA = 4
        HinbanFDSA = 5
        Noti = 6
        Hantei = 7
        VentCnt = 8
        NeedQ = 9
        Q0 = 10
        OutQ = 11
        InQ = 12
        FloorID = 13
        RoomID = 14
        LineNo = 15
        HontID = 16
    End Enum

    ''' <summary>
    ''' Several fields come in a plain and an _L form, the _L members occupying 35 to 39 and 44 to
    ''' 47.
    ''' </summary>
    Public Enum HontaiIndex
        Floor = 0
        ProductNo = 1
        Syu = 2
        RoomName = 3
        Dsize = 4
        AreaNo = 5
        FloorID = 6
        ApplyKbn = 7
        HontID = 8
        BuzaiID = 9
        Kobetu = 10
        KikiType = 11
        TypeName = 12
        RAQ1 = 13
        RAP1 = 14
        RASelectNotch = 15
        SAQ1 = 16
        SAP1 = 17
        SASelectNotch = 18
        NotchCnt = 19
        NotchType = 20
        SelectNotch = 21
        Opt = 22
        RAQdev = 23
        SAQdev = 24
        Filter1 = 25
        Filter2 = 26
        BR1 = 27
        BR2 = 28
        TypeFlg = 29
        KikiFlg_N = 30
        Rotation = 31
        BCFD = 32
        KeitouNo = 33
        Local_Sw = 34
        RAQ1_L = 35
        RAP1_L = 36
        SAQ1_L = 37
        SAP1_L = 38
        SelectNotch_L = 39
        DC_chkRA = 40
        DC_chkSA = 41
        SP_chkRA = 42
        SP_chkSA = 43
        DC_chkRA_L = 44
        DC_chkSA_L = 45
        SP_chkRA_L = 46
        SP_chkSA_L = 47
        ' Appended because the code uses them (basSetDuctA.3): the columns the loader fills under these names.
        ZumenID = Floor
        ''' <summary>
        ''' Hinban resolves to 1, Roration to 31 and Keitou to 33, the ProductNo, Rotation and
        ''' KeitouNo positions, so the aliases add no position past 47.
        ''' </summary>
        Hinban = ProductNo
        Roration = Rotation
        Keitou = KeitouNo
    End Enum

    Public Enum KouseiPACIndex
        HontID = 0
        BuzaiID = 1
        K_No = 2
        Hinban = 3
        Kubun = 4
    End Enum

    ''' <summary>
    ''' From 6 on, group k has ID, IDSub and HoodID at 6 + 3(k - 1) and the next two positions, the
    ''' first group without a suffix; group 5 ends with HoodID5 at 20.
    ''' </summary>
    Public Enum LocalIndex
        HontID = 0
        RASA = 1
        TanNo = 2
        BuzaiID = 3
        CalcQ1 = 4
        CalcQ1_Effect = 5
        ID = 6
        IDSub = 7
        HoodID = 8
        ID2 = 9
        IDSub2 = 10
        HoodID2 = 11
        ID3 = 12
        IDSub3 = 13
        HoodID3 = 14
        ID4 = 15
        IDSub4 = 16
        HoodID4 = 17
        ID5 = 18
        IDSub5 = 19
        HoodID5 = 20
    End Enum

    ''' <summary>
    ''' Positions 14 to 34 repeat LocalIndex's members in the same order shifted by 14, for example
    ''' HoodID is 8 there and 22 here, so the same name yields different positions in the two enums.
    ''' </summary>
    Public Enum LocalKikiIndex
        KeitouNo = 0
        Floor = 1
        RoomName = 2
        ProductNo = 3
        SelectNotch = 4
        TanNoDisp = 5
        TanRoomName = 6
        CalcQ_SA = 7
        CalcQ_RA = 8
        LocalRoom = 9
        LocalRoom2 = 10
        LocalRoom3 = 11
        LocalRoom4 = 12
        LocalRoom5 = 13
        HontID = 14
        RASA = 15
        TanNo = 16
        BuzaiID = 17
        CalcQ1 = 18
        CalcQ1_Effect = 19
        ID = 20
        IDSub = 21
        HoodID = 22
        ID2 = 23
        IDSub2 = 24
        HoodID2 = 25
        ID3 = 26
        IDSub3 = 27
        HoodID3 = 28
        ID4 = 29
        IDSub4 = 30
        HoodID4 = 31
        ID5 = 32
        IDSub5 = 33
        HoodID5 = 34
    End Enum

    Public Enum PQDuctIndex
        Kbn = 0
        Hinban = 1
        HontID = 2
        BuzaiID = 3
        RASA = 4
        HoodHinban = 5
        SelectNotch = 6
        Q1 = 7
        P1 = 8
        SameID = 9
        OutPage = 10
        OutFlg = 11
        LocalSW = 12
    End Enum

    Public Enum PointIndex
        BuzaiID = 0
        SubNo = 1
        Kigou = 2
        X = 3
        Y = 4
        SR = 5
        Dsize = 6
        AiteID = 7
        AiteSubNo = 8
        AiteKigou = 9
        Chk = 10
        DsizeW = 11
        DsizeH = 12
        ' Appended because the code uses them (frmPropM, frmUnitSetKabe).
        Syu = 13
        KikiID = BuzaiID
    End Enum

End Module
