' Loads the saved duct-design tables into C1FlexGrid controls, with one reader function per table,
' and writes the point grid back through UpdatePointData. Each reader cuts the grid down to its
' header row, runs a SELECT through the shared gcmd command and gdbRD reader, adds one row per
' record at the columns its enum gives, and closes the reader. Because every reader assigns the
' same gdbRD, calls must run one after another, each finishing before the next starts.
' ReadHontaiData, ReadBuzaiData and ReadConnData also raise the module's running maximum-ID
' fields. The first two also look up master tables through gcmdMst to rewrite codes. Duct sizes
' are multiplied by 1000 when read and divided by 1000 when UpdatePointData writes them.
Option Explicit On 

Imports C1.Win.C1FlexGrid

Module basSetDuctA

    ''' <summary>
    ''' Largest HontID seen by ReadHontaiData; it is only raised, never reset, so a second call
    ''' starts from the value left by the first.
    ''' </summary>
    Public mintStartHontaiID As Short
    ''' <summary>
    ''' Set from mintStartHontaiID at the end of ReadHontaiData, only when that value is above zero.
    ''' </summary>
    Public mintHontaiID As Short
    ''' <summary>
    ''' Largest BuzaiID seen by ReadBuzaiData; like mintStartHontaiID it is never lowered or reset
    ''' in this module.
    ''' </summary>
    Public mintBuzaiID As Short
    Public gintSecondCalc As Short = 0 '再計算ステータスコード 0:未計算 1:計算済
    ''' <summary>
    ''' Largest RoomID taken from tblConnD rows that ReadConnData keeps; it is only raised, never
    ''' reset.
    ''' </summary>
    Public mintConnID As Short

    ''' <summary>
    ''' Column positions of the part grid, counted from 0 in declaration order. ReadBuzaiData also
    ''' writes some of these columns by literal number (1 HontID, 3 Hinban, 4 Kigou, 12 FloorName,
    ''' 19 Ring_Sw, 20 FloorID), so inserting or reordering members here moves the named columns
    ''' away from the literal ones.
    ''' </summary>
    Enum BuzaiIndex As Integer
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
    End Enum

    ''' <summary>
    ''' Column positions for the tblBuzaiYuatu grid, used only by ReadBuzaiDataYuatu; each
    ''' Buzai_n/BuHinban_n pair sits in adjacent columns.
    ''' </summary>
    Enum BuzaiYuatuIndex As Integer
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

    ''' <summary>
    ''' Column positions for the tblBuzaiQhi24 grid; Q0, QY and Q1 come before the five
    ''' Buzai/BuHinban pairs.
    ''' </summary>
    Enum BuzaiQhi24Index As Integer
        HontID
        BuzaiID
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

    ''' <summary>
    ''' Column positions for the tblBuzaiPAC grid filled by ReadBuzaiDataPAC.
    ''' </summary>
    Enum BuzaiPACIndex As Integer
        HontID
        BuzaiID
        BuHinban
        Daisu
        RecNo
        Kubun
    End Enum
    ''' <summary>
    ''' Column positions for the tblKouseiPAC grid filled by ReadKouseiDataPAC.
    ''' </summary>
    Enum KouseiPACIndex As Integer
        HontID
        BuzaiID
        K_No
        Hinban
        Kubun
    End Enum
    Enum BuzaiVHSIndex As Integer
        HontID
        BuzaiID
        Width
        Length
        f
        Syu
        zeta
        Box_SizeFlg
        Box_W
        Box_L
        Box_H
        Box_zeta
    End Enum
    Enum BuzaiKitchenIndex As Integer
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


    ''' <summary>
    ''' Column positions of the point grid. ReadPointData and UpdatePointData address these columns
    ''' only by the literals 0 to 12, which match this order, so the enum and those literals must
    ''' change together.
    ''' </summary>
    Enum PointIndex As Integer
        BuzaiID
        SubNo
        Kigou
        X
        Y
        SR
        Dsize
        AiteID
        AiteSubNo
        AiteKigou
        Chk
        DsizeW
        DsizeH
    End Enum

    ''' <summary>
    ''' Column positions of the connection grid; ReadConnData fills columns 0 to 8 by literal number
    ''' in exactly this order.
    ''' </summary>
    Enum ConnIndex As Integer
        BuzaiID_1
        BuzaiID_2
        Dsize
        Dlen
        Dpos
        FloorName
        RoomName
        RoomID
        Dsyu
    End Enum

    Enum BunpaiIndex As Integer
        BuzaiID
        Hinban
        Max
        DevCal
        AiteID
        Dev
        Dsize
    End Enum

    Enum LocalIndex As Integer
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

    Enum LocalKikiIndex As Integer
        KeitouNo
        Floor
        RoomName
        ProductNo
        SelectNotch
        TanNoDisp
        TanRoomName
        CalcQ_SA
        CalcQ_RA
        LocalRoom
        LocalRoom2
        LocalRoom3
        LocalRoom4
        LocalRoom5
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

    Enum PQDuctIndex As Integer
        Kbn
        Hinban
        HontID
        BuzaiID
        RASA
        HoodHinban
        SelectNotch
        Q1
        P1
        SameID
        OutPage
        OutFlg
        LocalSW
    End Enum

    ''' <summary>
    ''' Column positions of the main-unit grid. ReadHontaiData writes TypeFlg and KikiFlg_N through
    ''' the literals 25 and 26 as well as through the names, so their positions must stay at 25 and
    ''' 26.
    ''' </summary>
    Enum HontaiIndex As Integer
        Floor
        ProductNo
        Syu
        Dsize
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
    End Enum

    Enum DuctAIndex As Integer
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
    Enum DuctBIndex As Integer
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

    Enum DuctCIndex As Integer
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
    End Enum

    ''' <summary>
    ''' Fills the main-unit grid from tblHinbanD in HontID order and turns the numeric Syu into a
    ''' display label. The label can later change to the air-conditioning label or to "循環",
    ''' depending on checks made on KikiFlg_N. It either returns True or rethrows any error raised
    ''' after the reader is open, so callers never see False.
    ''' </summary>
    Public Function ReadHontaiData(ByRef objTarget As C1FlexGrid) As Boolean

        Dim inti As Short
        Dim strCode As String


        ReadHontaiData = False
        ' Leaves only the header row, so data rows start at index 1 and inti tracks the row that
        ' the next Rows.Add creates.
        objTarget.Rows.Count = 1

        inti = 1

        gcmd.CommandText = "select * from tblHinbanD order by HontID"
        gdbRD = gcmd.ExecuteReader()
        ' The handler is installed only after ExecuteReader, so a failing query is raised
        ' directly, and the handler can assume gdbRD refers to this reader.
        On Error GoTo ReadHontaiData_Err
        Do While gdbRD.Read = True
            Dim lngKikiFlg_N As Integer

            objTarget.Rows.Add()
            objTarget.Item(inti, HontaiIndex.Floor) = gdbRD.Item("ZumenID")
            objTarget.Item(inti, HontaiIndex.ProductNo) = gdbRD.Item("Hinban")
            ' A NULL Syu gives "共用", 1 gives "個別", 2 gives "局所" (possibly overridden below), and
            ' any other value also gives "共用".
            If IsDBNull(gdbRD.Item("Syu")) = True Then
                objTarget.Item(inti, HontaiIndex.Syu) = "共用"
            Else
                If gdbRD.Item("Syu") = 1 Then
                    objTarget.Item(inti, HontaiIndex.Syu) = "個別"
                Else
                    If gdbRD.Item("Syu") = 2 Then
                        objTarget.Item(inti, HontaiIndex.Syu) = "局所"
                        '2016/12/09 AHC縦型空調追加
                        strCode = gdbRD.Item("Hinban")
                        ' These three checks each look up KikiFlg_N by Hinban and switch a Syu=2
                        ' unit to "空調" when any one returns 1. The order does not matter because
                        ' all three write the same label.
                        If IsAir(GetKikiFlg_N(strCode)) = 1 Then
                            objTarget.Item(inti, HontaiIndex.Syu) = "空調"
                        End If
                        '2016/12/09 AHC縦型空調追加
                        '2017/02/10 パッケージエアコン追加
                        strCode = gdbRD.Item("Hinban")
                        If IsPAC(GetKikiFlg_N(strCode)) = 1 Then
                            objTarget.Item(inti, HontaiIndex.Syu) = "空調"
                        End If
                        '2017/02/10 パッケージエアコン追加
                        '2020/06/04 空調：フォーマット修正 AHC/RAC集約
                        strCode = gdbRD.Item("Hinban")
                        If IsAirRAC(GetKikiFlg_N(strCode)) = 1 Then
                            objTarget.Item(inti, HontaiIndex.Syu) = "空調"
                        End If
                        '2020/06/04 空調：フォーマット修正 AHC/RAC集約
                    Else
                        objTarget.Item(inti, HontaiIndex.Syu) = "共用"
                    End If
                End If
            End If
            ' The grid holds 1000 times the stored size, e.g. 0.15 in the table becomes 150 in the
            ' grid.
            objTarget.Item(inti, HontaiIndex.Dsize) = gdbRD.Item("Dsize") * 1000
            objTarget.Item(inti, HontaiIndex.HontID) = gdbRD.Item("HontID")
            objTarget.Item(inti, HontaiIndex.BuzaiID) = gdbRD.Item("BuzaiID")
            objTarget.Item(inti, HontaiIndex.Kobetu) = gdbRD.Item("Kobetu")
            objTarget.Item(inti, HontaiIndex.KikiType) = gdbRD.Item("KikiType")
            If IsDBNull(gdbRD.Item("TypeName")) = False Then objTarget.Item(inti, HontaiIndex.TypeName) = gdbRD.Item("TypeName")
            objTarget.Item(inti, HontaiIndex.RAQ1) = gdbRD.Item("RAQ1")
            objTarget.Item(inti, HontaiIndex.RAP1) = gdbRD.Item("RAP1")
            objTarget.Item(inti, HontaiIndex.RASelectNotch) = gdbRD.Item("RASelectNotch")
            objTarget.Item(inti, HontaiIndex.SAQ1) = gdbRD.Item("SAQ1")
            objTarget.Item(inti, HontaiIndex.SAP1) = gdbRD.Item("SAP1")
            objTarget.Item(inti, HontaiIndex.SASelectNotch) = gdbRD.Item("SASelectNotch")
            objTarget.Item(inti, HontaiIndex.NotchCnt) = gdbRD.Item("NotchCnt")
            objTarget.Item(inti, HontaiIndex.NotchType) = gdbRD.Item("NotchType")
            objTarget.Item(inti, HontaiIndex.SelectNotch) = gdbRD.Item("SelectNotch")
            ' Empty text for NULL text columns and 0 for NULL flow deviations, so later grid reads
            ' never meet DBNull in these cells.
            If IsDBNull(gdbRD.Item("Opt")) = True Then
                objTarget.Item(inti, HontaiIndex.Opt) = ""
            Else
                objTarget.Item(inti, HontaiIndex.Opt) = gdbRD.Item("Opt")
            End If

            If IsDBNull(gdbRD.Item("RAQDev")) = True Then
                objTarget.Item(inti, HontaiIndex.RAQdev) = 0
            Else
                objTarget.Item(inti, HontaiIndex.RAQdev) = gdbRD.Item("RAQdev")
            End If
            If IsDBNull(gdbRD.Item("SAQDev")) = True Then
                objTarget.Item(inti, HontaiIndex.SAQdev) = 0
            Else
                objTarget.Item(inti, HontaiIndex.SAQdev) = gdbRD.Item("SAQdev")
            End If
            If IsDBNull(gdbRD.Item("Filter1")) = True Then
                objTarget.Item(inti, HontaiIndex.Filter1) = ""
            Else
                objTarget.Item(inti, HontaiIndex.Filter1) = gdbRD.Item("Filter1")
            End If
            If IsDBNull(gdbRD.Item("Filter2")) = True Then
                objTarget.Item(inti, HontaiIndex.Filter2) = ""
            Else
                objTarget.Item(inti, HontaiIndex.Filter2) = gdbRD.Item("Filter2")
            End If

            If IsDBNull(gdbRD.Item("BR1")) = True Then
                objTarget.Item(inti, HontaiIndex.BR1) = ""
            Else
                objTarget.Item(inti, HontaiIndex.BR1) = gdbRD.Item("BR1")
            End If
            If IsDBNull(gdbRD.Item("BR2")) = True Then
                objTarget.Item(inti, HontaiIndex.BR2) = ""
            Else
                objTarget.Item(inti, HontaiIndex.BR2) = gdbRD.Item("BR2")
            End If

            ' Keeps the highest HontID across all rows; for HontIDs 3, 7, 5 the field ends at 7.
            If mintStartHontaiID < gdbRD.Item("HontID") Then
                mintStartHontaiID = gdbRD.Item("HontID")
            End If
            ' If every HontID so far is 0, the row number is used instead; with two rows of HontID
            ' 0 the first row sets it to 1, and row 2 leaves it at 1 because 1 is not less than 0.
            If mintStartHontaiID = 0 Then
                mintStartHontaiID = inti
            End If

            ' When TypeFlg converts to 0, the type is derived from KikiType by folding groups: 16
            ' and 17 become 5, 18 becomes 6, 3 becomes 4, 19 becomes 10, and any other value is
            ' copied. A nonzero TypeFlg is copied unchanged.
            If CIntSafty(gdbRD.Item("TypeFlg").ToString) = 0 Then
                Select Case gdbRD.Item("KikiType")
                    Case 5, 16, 17
                        objTarget.Item(inti, 25) = 5
                    Case 6, 18
                        objTarget.Item(inti, 25) = 6
                    Case 3, 4
                        objTarget.Item(inti, 25) = 4
                    Case 10, 19
                        objTarget.Item(inti, 25) = 10
                    Case Else
                        objTarget.Item(inti, 25) = gdbRD.Item("KikiType")
                End Select
            Else
                objTarget.Item(inti, 25) = gdbRD.Item("TypeFlg")
            End If


            Call OpenMstDB()
            'Call 関数内コマンド実行後にオープンするとエラーになるため先にオープンしておく必要あり
            gcmdMst.CommandText = "select * from tbl_Hontai WHERE MainPN='" & Replace(gdbRD.Item("Hinban") & "", "'", "''") & "'"
            gdbRDMst = gcmdMst.ExecuteReader()

            If gdbRDMst.HasRows = False Then
            Else
                Do While gdbRDMst.Read = True
                    ' Takes KikiFlg_N from the first matching master row only. With no match,
                    ' column 26 of the new row is left unset, and CLngSafty later reads it from
                    ' there.
                    objTarget.Item(inti, 26) = gdbRDMst.Item("KikiFlg_N")
                    Exit Do
                Loop
            End If
            gdbRDMst.Close()

            '2016/12/09 AHC縦型空調追加
            If objTarget.Item(inti, HontaiIndex.Syu) = "空調" Then
                strCode = gdbRD.Item("Hinban")
                If IsPAC(GetKikiFlg_N(strCode)) = 1 Then
                    objTarget.Item(inti, HontaiIndex.KikiFlg_N) = GetKikiFlg_N(gdbRD.Item("Hinban"))
                End If
            End If
            '2016/12/09 AHC縦型空調追加
            objTarget.Item(inti, HontaiIndex.Rotation) = gdbRD.Item("Rotation")
            objTarget.Item(inti, HontaiIndex.BCFD) = CIntSafty(gdbRD.Item("BCFD").ToString)

            ' Reads KikiFlg_N back from the grid so that it reflects the master value or the PAC
            ' override. IsSonota returning 1 then replaces any Syu label set earlier with "循環".
            lngKikiFlg_N = CLngSafty(objTarget.Item(inti, HontaiIndex.KikiFlg_N))
            If IsSonota(lngKikiFlg_N) = 1 Then
                objTarget.Item(inti, HontaiIndex.Syu) = "循環"
            End If

            ' For units that IsQhi_Ten accepts, a Rotation whose text AnsiLenB measures as 7 is
            ' multiplied by 10; e.g. 1234567 becomes 12345670, while other lengths keep the value
            ' copied above.
            If IsQhi_Ten(lngKikiFlg_N) = 1 Then
                If AnsiLenB(gdbRD.Item("Rotation").ToString) = 7 Then
                    objTarget.Item(inti, HontaiIndex.Rotation) = gdbRD.Item("Rotation") * 10
                End If
            End If

            inti = inti + 1

        Loop
        gdbRD.Close()

        ' Only a positive start ID is copied, so an empty table leaves mintHontaiID unchanged.
        If mintStartHontaiID > 0 Then
            mintHontaiID = mintStartHontaiID
        End If

        ReadHontaiData = True
        On Error GoTo 0
        Exit Function

ReadHontaiData_Err:
        ' Captures the error, closes the open reader so the shared gdbRD does not block the next
        ' command, and rethrows to the caller.
        Dim exRead As Exception = Err.GetException()
        If Not gdbRD.IsClosed Then gdbRD.Close()
        Throw exRead

    End Function

    ''' <summary>
    ''' Fills the part grid from tblBuzaiD in BuzaiID order, skipping placeholder rows and rewriting
    ''' legacy codes. It then makes three more passes over the finished grid: ring-plate flags,
    ''' product-number replacement from MstHinS14, and floor names. Each pass depends on the Hinban,
    ''' Kigou and FloorID cells filled in the first loop.
    ''' </summary>
    Public Function ReadBuzaiData(ByRef objTarget As C1FlexGrid) As Boolean

        Dim inti As Short
        Dim strData As String
        Dim intFloorID As Short
        Dim strBuhinFrom As String

        ReadBuzaiData = False
        objTarget.Rows.Count = 1

        inti = 1

        'FB 20140826
        Call SetFloorID_80()
        'FB 20140826

        gcmd.CommandText = "select * from tblBuzaiD order by BuzaiID"
        gdbRD = gcmd.ExecuteReader()
        Do While gdbRD.Read = True
            ' A record whose HontID, BuzaiID and ZumenID all convert to 0 adds no grid row, and
            ' inti does not advance.
            If CLngSafty(gdbRD.Item("HontID").ToString) = 0 And CLngSafty(gdbRD.Item("BuzaiID").ToString) = 0 And CLngSafty(gdbRD.Item("ZumenID").ToString) = 0 Then
            Else
                objTarget.Rows.Add()
                objTarget.Item(inti, BuzaiIndex.Floor) = gdbRD.Item("ZumenID")
                objTarget.Item(inti, BuzaiIndex.HontID) = gdbRD.Item("HontID")
                objTarget.Item(inti, BuzaiIndex.BuzaiID) = gdbRD.Item("BuzaiID")
                objTarget.Item(inti, BuzaiIndex.Hinban) = gdbRD.Item("Hinban")
                ' Rewrites four legacy Hinban codes (Y1 to W0, Y0 to X2, Y2 to X3, Y3 to X4). The
                ' match uses the trimmed text but stores only the new code.
                Select Case Trim(objTarget.Item(inti, BuzaiIndex.Hinban))
                    Case "Y1"
                        objTarget.Item(inti, BuzaiIndex.Hinban) = "W0"
                    Case "Y0"
                        objTarget.Item(inti, BuzaiIndex.Hinban) = "X2"
                    Case "Y2"
                        objTarget.Item(inti, BuzaiIndex.Hinban) = "X3"
                    Case "Y3"
                        objTarget.Item(inti, BuzaiIndex.Hinban) = "X4"
                End Select
                objTarget.Item(inti, BuzaiIndex.Kigou) = gdbRD.Item("Kigou")
                objTarget.Item(inti, BuzaiIndex.Syu) = gdbRD.Item("Syu")
                objTarget.Item(inti, BuzaiIndex.Name) = gdbRD.Item("Name")
                objTarget.Item(inti, BuzaiIndex.P1) = gdbRD.Item("P1")
                objTarget.Item(inti, BuzaiIndex.Dsize) = gdbRD.Item("Dsize") * 1000
                objTarget.Item(inti, BuzaiIndex.Dlen) = gdbRD.Item("Dlen")
                objTarget.Item(inti, BuzaiIndex.Dpos) = gdbRD.Item("Dpos")
                objTarget.Item(inti, BuzaiIndex.Mas) = gdbRD.Item("Mas")
                objTarget.Item(inti, BuzaiIndex.FloorName) = gdbRD.Item("FloorName")
                If IsDBNull(gdbRD.Item("RoomName")) = True Then
                    objTarget.Item(inti, BuzaiIndex.RoomName) = ""
                Else
                    objTarget.Item(inti, BuzaiIndex.RoomName) = gdbRD.Item("RoomName")
                End If
                objTarget.Item(inti, BuzaiIndex.RoomID) = gdbRD.Item("RoomID")
                objTarget.Item(inti, BuzaiIndex.Dsyu) = gdbRD.Item("Dsyu")
                ' Dsyu is assigned first and then blanked when NULL, so the Select below compares
                ' a string rather than DBNull.
                If IsDBNull(gdbRD.Item("Dsyu")) = True Then
                    objTarget.Item(inti, BuzaiIndex.Dsyu) = ""
                End If
                ' Applies the same Y-code rewrite to Dsyu, but here the text is compared
                ' untrimmed, so a padded "Y1 " is left as it is.
                Select Case objTarget.Item(inti, BuzaiIndex.Dsyu)
                    Case "Y1"
                        objTarget.Item(inti, BuzaiIndex.Dsyu) = "W0"
                    Case "Y0"
                        objTarget.Item(inti, BuzaiIndex.Dsyu) = "X2"
                    Case "Y2"
                        objTarget.Item(inti, BuzaiIndex.Dsyu) = "X3"
                    Case "Y3"
                        objTarget.Item(inti, BuzaiIndex.Dsyu) = "X4"
                End Select
                objTarget.Item(inti, BuzaiIndex.Dp1) = gdbRD.Item("Dp1")
                objTarget.Item(inti, BuzaiIndex.DlenZ) = gdbRD.Item("DlenZ")
                objTarget.Item(inti, BuzaiIndex.DposZ) = gdbRD.Item("DposZ")
                objTarget.Item(inti, BuzaiIndex.Ring_Sw) = gdbRD.Item("Ring_Sw").ToString
                objTarget.Item(inti, BuzaiIndex.FloorID) = CIntSafty(gdbRD.Item("FloorID").ToString)
                objTarget.Item(inti, BuzaiIndex.PaipeSw_Flg) = CIntSafty(gdbRD.Item("PaipeSw_Flg").ToString)
                objTarget.Item(inti, BuzaiIndex.PaipeDpos_Flg) = CIntSafty(gdbRD.Item("PaipeDpos_Flg").ToString)
                'FB追加
                On Error Resume Next
                objTarget.Item(inti, BuzaiIndex.IAQ_SW) = CIntSafty(gdbRD.Item("IAQ_SW").ToString)

                objTarget.Item(inti, BuzaiIndex.AreaNo) = CIntSafty(gdbRD.Item("AreaNo").ToString)
                '適用区分
                objTarget.Item(inti, BuzaiIndex.ApplyKbn) = CIntSafty(gdbRD.Item("ApplyKbn").ToString)
                '初期 SW品番
                objTarget.Item(inti, BuzaiIndex.SWHinban) = Trim(gdbRD.Item("SWHinban").ToString)
                '初期 LV品番
                objTarget.Item(inti, BuzaiIndex.LVHinban) = Trim(gdbRD.Item("LVHinban").ToString)
                '吸込 Qcheck_G
                objTarget.Item(inti, BuzaiIndex.Qcheck_G) = Trim(gdbRD.Item("Qcheck_G").ToString)
                '吹出 Qcheck_H
                objTarget.Item(inti, BuzaiIndex.Qcheck_H) = Trim(gdbRD.Item("Qcheck_H").ToString)
                'RA
                objTarget.Item(inti, BuzaiIndex.zetaRA) = CSngSafty(gdbRD.Item("zetaRA").ToString)
                'SA
                objTarget.Item(inti, BuzaiIndex.zetaSA) = CSngSafty(gdbRD.Item("zetaSA").ToString)
                '寸法W
                objTarget.Item(inti, BuzaiIndex.DsizeW) = CSngSafty(gdbRD.Item("DsizeW").ToString) * 1000
                '寸法H
                objTarget.Item(inti, BuzaiIndex.DsizeH) = CSngSafty(gdbRD.Item("DsizeH").ToString) * 1000
                'FB追加
                On Error Resume Next
                objTarget.Item(inti, BuzaiIndex.PaipeNonUse_Flg) = CIntSafty(gdbRD.Item("PaipeNonUse_Flg").ToString)
                On Error GoTo 0

                ' Keeps the highest BuzaiID seen, so other code can compare new part IDs against
                ' it.
                If mintBuzaiID < gdbRD.Item("BuzaiID") Then
                    mintBuzaiID = gdbRD.Item("BuzaiID")
                End If

                ' For Kigou "R" with a Hinban longer than two characters, the Hinban column (3) is
                ' overwritten with the reader's raw Dsyu, so the Y-code rewrite applied to the
                ' grid's Dsyu column does not carry over to this value.
                If gdbRD.Item("Kigou").ToString = "R" Then
                    Dim hinban As String
                    hinban = gdbRD.Item("Hinban").ToString
                    If hinban.ToString.Length > 2 Then
                        objTarget.Item(inti, 3) = gdbRD.Item("Dsyu").ToString()
                    End If
                End If

                Dim aa As String

                aa = gdbRD.Item("HontID").ToString

                ' A part with HontID 0 and Kigou "ｾﾝｻｰ" is given HontID 1500 and Kigou "W"; the
                ' next check gives "室外機" parts HontID 1600 and Kigou "w".
                If CLngSafty(aa) = 0 And gdbRD.Item("Kigou").ToString = "ｾﾝｻｰ" Then
                    objTarget.Item(inti, 1) = 1500
                    objTarget.Item(inti, 4) = "W"
                End If

                aa = gdbRD.Item("HontID").ToString

                If CLngSafty(aa) = 0 And gdbRD.Item("Kigou").ToString = "室外機" Then
                    objTarget.Item(inti, 1) = 1600
                    objTarget.Item(inti, 4) = "w"
                End If

                inti = inti + 1

            End If

        Loop
        gdbRD.Close()

        strData = ""
        ' Ring-plate pass: for Kigou A, a, G or H rows whose Ring_Sw (column 19) converts to 0,
        ' GetRingPlate on the Hinban decides the flag. Non-blank text sets 1 and blank sets 9, and
        ' rows already flagged nonzero are left unchanged.
        For inti = 1 To objTarget.Rows.Count - 1
            If objTarget.Item(inti, 4) = "A" Or objTarget.Item(inti, 4) = "a" Or objTarget.Item(inti, 4) = "G" Or objTarget.Item(inti, 4) = "H" Then
                If CIntSafty(objTarget.Item(inti, 19)) = 0 Then
                    strData = GetRingPlate(objTarget.Item(inti, 3))
                    If Trim(strData) <> "" Then objTarget.Item(inti, 19) = 1 Else objTarget.Item(inti, 19) = 9
                End If
            End If
        Next
        'FB 20140826
        strBuhinFrom = ""

        ' Product-number pass: for Kigou K or U, the first MstHinS14 row whose Old_Hinban equals
        ' the trimmed Hinban supplies New_Hinban. A blank or missing match keeps the current
        ' Hinban. gcmdMst is not opened in this function.
        For inti = 1 To objTarget.Rows.Count - 1
            If objTarget.Item(inti, 4) = "K" Or objTarget.Item(inti, 4) = "U" Then
                strBuhinFrom = ""
                gcmdMst.CommandText = "select * from MstHinS14 WHERE Old_Hinban='" & Replace(Trim(objTarget.Item(inti, 3)), "'", "''") & "' ORDER BY Old_Hinban"
                gdbRDMst = gcmdMst.ExecuteReader()

                'レコードがあれば表示する
                If gdbRDMst.HasRows = False Then
                Else
                    Do While gdbRDMst.Read = True
                        strBuhinFrom = Trim(gdbRDMst.Item("New_Hinban"))
                        Exit Do
                    Loop
                End If
                gdbRDMst.Close()

                If strBuhinFrom <> "" Then
                    objTarget.Item(inti, 3) = strBuhinFrom
                End If

            End If

        Next

        'FB 20140826
        Dim strFloorRead As String
        Dim strFloorLoad As String

        intFloorID = 0
        strFloorRead = ""
        strFloorLoad = ""
        ' Floor-name pass: FloorID 1 to 9 selects the matching L_W.Floor_n text, and a non-blank
        ' value that differs from column 12 replaces it. IDs outside 1 to 9, or a blank name,
        ' leave the stored FloorName.
        For inti = 1 To objTarget.Rows.Count - 1
            intFloorID = CIntSafty(objTarget.Item(inti, 20))
            strFloorLoad = Trim(objTarget.Item(inti, 12))
            strFloorRead = ""

            Select Case intFloorID
                Case 1 : strFloorRead = L_W.Floor_1
                Case 2 : strFloorRead = L_W.Floor_2
                Case 3 : strFloorRead = L_W.Floor_3
                Case 4 : strFloorRead = L_W.Floor_4
                Case 5 : strFloorRead = L_W.Floor_5
                Case 6 : strFloorRead = L_W.Floor_6
                Case 7 : strFloorRead = L_W.Floor_7
                Case 8 : strFloorRead = L_W.Floor_8
                Case 9 : strFloorRead = L_W.Floor_9
                Case Else : strFloorRead = ""
            End Select
            If strFloorRead <> "" Then
                If strFloorRead <> strFloorLoad Then
                    objTarget.Item(inti, 12) = strFloorRead
                End If
            End If

        Next
        ReadBuzaiData = True
        On Error GoTo 0

    End Function

    ''' <summary>
    ''' Copies tblBuzaiYuatu into the grid in BuzaiID order. BuHinban_n values pass through ToString
    ''' so NULLs become empty text, while Buzai_n values are stored as read and Buzai_GF is
    ''' converted to an integer.
    ''' </summary>
    Public Function ReadBuzaiDataYuatu(ByRef objTarget As C1FlexGrid) As Boolean

        Dim inti As Short

        ReadBuzaiDataYuatu = False
        objTarget.Rows.Count = 1

        inti = 1

        gcmd.CommandText = "select * from tblBuzaiYuatu order by BuzaiID"
        gdbRD = gcmd.ExecuteReader()
        Do While gdbRD.Read = True
            objTarget.Rows.Add()
            objTarget.Item(inti, BuzaiYuatuIndex.HontID) = gdbRD.Item("HontID")
            objTarget.Item(inti, BuzaiYuatuIndex.BuzaiID) = gdbRD.Item("BuzaiID")
            objTarget.Item(inti, BuzaiYuatuIndex.Buzai_1) = gdbRD.Item("Buzai_1")
            objTarget.Item(inti, BuzaiYuatuIndex.BuHinban_1) = gdbRD.Item("BuHinban_1").ToString
            objTarget.Item(inti, BuzaiYuatuIndex.Buzai_2) = gdbRD.Item("Buzai_2")
            objTarget.Item(inti, BuzaiYuatuIndex.BuHinban_2) = gdbRD.Item("BuHinban_2").ToString
            objTarget.Item(inti, BuzaiYuatuIndex.Buzai_3) = gdbRD.Item("Buzai_3")
            objTarget.Item(inti, BuzaiYuatuIndex.BuHinban_3) = gdbRD.Item("BuHinban_3").ToString
            objTarget.Item(inti, BuzaiYuatuIndex.Buzai_4) = gdbRD.Item("Buzai_4")
            objTarget.Item(inti, BuzaiYuatuIndex.BuHinban_4) = gdbRD.Item("BuHinban_4").ToString
            objTarget.Item(inti, BuzaiYuatuIndex.Buzai_GF) = CIntSafty(gdbRD.Item("Buzai_GF").ToString)

            inti = inti + 1

        Loop
        gdbRD.Close()

        ReadBuzaiDataYuatu = True
        On Error GoTo 0

    End Function
    ''' <summary>
    ''' Copies tblBuzaiQhi24 in BuzaiID order. Q0, QY and Q1 are stored as text, so a NULL becomes
    ''' empty text rather than DBNull.
    ''' </summary>
    Public Function ReadBuzaiDataQhi24(ByRef objTarget As C1FlexGrid) As Boolean

        Dim inti As Short

        ReadBuzaiDataQhi24 = False
        objTarget.Rows.Count = 1

        inti = 1
        gcmd.CommandText = "select * from tblBuzaiQhi24 order by BuzaiID"
        gdbRD = gcmd.ExecuteReader()
        Do While gdbRD.Read = True
            objTarget.Rows.Add()
            objTarget.Item(inti, BuzaiQhi24Index.HontID) = gdbRD.Item("HontID")
            objTarget.Item(inti, BuzaiQhi24Index.BuzaiID) = gdbRD.Item("BuzaiID")

            objTarget.Item(inti, BuzaiQhi24Index.Q0) = gdbRD.Item("Q0").ToString
            objTarget.Item(inti, BuzaiQhi24Index.QY) = gdbRD.Item("QY").ToString
            objTarget.Item(inti, BuzaiQhi24Index.Q1) = gdbRD.Item("Q1").ToString

            objTarget.Item(inti, BuzaiQhi24Index.Buzai_1) = gdbRD.Item("Buzai_1")
            objTarget.Item(inti, BuzaiQhi24Index.BuHinban_1) = gdbRD.Item("BuHinban_1").ToString
            objTarget.Item(inti, BuzaiQhi24Index.Buzai_2) = gdbRD.Item("Buzai_2")
            objTarget.Item(inti, BuzaiQhi24Index.BuHinban_2) = gdbRD.Item("BuHinban_2").ToString
            objTarget.Item(inti, BuzaiQhi24Index.Buzai_3) = gdbRD.Item("Buzai_3")
            objTarget.Item(inti, BuzaiQhi24Index.BuHinban_3) = gdbRD.Item("BuHinban_3").ToString
            objTarget.Item(inti, BuzaiQhi24Index.Buzai_4) = gdbRD.Item("Buzai_4")
            objTarget.Item(inti, BuzaiQhi24Index.BuHinban_4) = gdbRD.Item("BuHinban_4").ToString
            objTarget.Item(inti, BuzaiQhi24Index.Buzai_5) = gdbRD.Item("Buzai_5")
            objTarget.Item(inti, BuzaiQhi24Index.BuHinban_5) = gdbRD.Item("BuHinban_5").ToString
            inti = inti + 1

        Loop
        gdbRD.Close()

        ReadBuzaiDataQhi24 = True
        On Error GoTo 0

    End Function
    'add-end 2014/10/04
    Public Function ReadBuzaiDataPAC(ByRef objTarget As C1FlexGrid) As Boolean

        Dim inti As Short

        ReadBuzaiDataPAC = False
        objTarget.Rows.Count = 1

        inti = 1

        ' The second sort key keeps a part's PAC records together and in RecNo order, so grid row
        ' order follows RecNo within each BuzaiID.
        gcmd.CommandText = "select * from tblBuzaiPAC order by BuzaiID,RecNo"
        gdbRD = gcmd.ExecuteReader()
        Do While gdbRD.Read = True
            objTarget.Rows.Add()
            objTarget.Item(inti, BuzaiPACIndex.HontID) = gdbRD.Item("HontID")
            objTarget.Item(inti, BuzaiPACIndex.BuzaiID) = gdbRD.Item("BuzaiID")
            objTarget.Item(inti, BuzaiPACIndex.BuHinban) = gdbRD.Item("BuHinban").ToString
            objTarget.Item(inti, BuzaiPACIndex.Daisu) = CIntSafty(gdbRD.Item("Daisu").ToString)
            objTarget.Item(inti, BuzaiPACIndex.RecNo) = CIntSafty(gdbRD.Item("RecNo").ToString)
            objTarget.Item(inti, BuzaiPACIndex.Kubun) = CIntSafty(gdbRD.Item("Kubun").ToString)

            inti = inti + 1

        Loop
        gdbRD.Close()

        ReadBuzaiDataPAC = True
        On Error GoTo 0

    End Function
    '構成部材読込
    Public Function ReadKouseiDataPAC(ByRef objTarget As C1FlexGrid) As Boolean

        Dim inti As Short

        ReadKouseiDataPAC = False
        objTarget.Rows.Count = 1

        inti = 1

        ' Sorted by HontID, then K_No, so each unit's component rows are contiguous and in K_No
        ' order.
        gcmd.CommandText = "select * from tblKouseiPAC order by HontID,K_No"
        gdbRD = gcmd.ExecuteReader()
        Do While gdbRD.Read = True
            objTarget.Rows.Add()
            objTarget.Item(inti, KouseiPACIndex.HontID) = gdbRD.Item("HontID")
            objTarget.Item(inti, KouseiPACIndex.BuzaiID) = gdbRD.Item("BuzaiID")
            objTarget.Item(inti, KouseiPACIndex.K_No) = gdbRD.Item("K_No")
            objTarget.Item(inti, KouseiPACIndex.Hinban) = gdbRD.Item("Hinban").ToString
            objTarget.Item(inti, KouseiPACIndex.Kubun) = CIntSafty(gdbRD.Item("Kubun").ToString)

            inti = inti + 1

        Loop
        gdbRD.Close()

        ReadKouseiDataPAC = True
        On Error GoTo 0

    End Function
    ''' <summary>
    ''' Copies tblBuzaiVHS in BuzaiID order. Only Syu is converted to text; every other column,
    ''' including the box size fields, is stored exactly as read.
    ''' </summary>
    Public Function ReadBuzaiDataVHS(ByRef objTarget As C1FlexGrid) As Boolean

        Dim inti As Short

        ReadBuzaiDataVHS = False
        objTarget.Rows.Count = 1

        inti = 1

        gcmd.CommandText = "select * from tblBuzaiVHS order by BuzaiID"
        gdbRD = gcmd.ExecuteReader()
        Do While gdbRD.Read = True
            objTarget.Rows.Add()
            objTarget.Item(inti, BuzaiVHSIndex.HontID) = gdbRD.Item("HontID")
            objTarget.Item(inti, BuzaiVHSIndex.BuzaiID) = gdbRD.Item("BuzaiID")
            objTarget.Item(inti, BuzaiVHSIndex.Width) = gdbRD.Item("Width")
            objTarget.Item(inti, BuzaiVHSIndex.Length) = gdbRD.Item("Length")
            objTarget.Item(inti, BuzaiVHSIndex.f) = gdbRD.Item("f")
            objTarget.Item(inti, BuzaiVHSIndex.Syu) = gdbRD.Item("Syu").ToString
            objTarget.Item(inti, BuzaiVHSIndex.zeta) = gdbRD.Item("zeta")
            objTarget.Item(inti, BuzaiVHSIndex.Box_SizeFlg) = gdbRD.Item("Box_SizeFlg")
            objTarget.Item(inti, BuzaiVHSIndex.Box_W) = gdbRD.Item("Box_W")
            objTarget.Item(inti, BuzaiVHSIndex.Box_L) = gdbRD.Item("Box_L")
            objTarget.Item(inti, BuzaiVHSIndex.Box_H) = gdbRD.Item("Box_H")
            objTarget.Item(inti, BuzaiVHSIndex.Box_zeta) = gdbRD.Item("Box_zeta")

            inti = inti + 1

        Loop
        gdbRD.Close()

        ReadBuzaiDataVHS = True
        On Error GoTo 0

    End Function
    '2016/12/09 AHC縦型空調追加
    '集じんダクト　厨房形排気グリラー用ダクト
    Public Function ReadBuzaiDataKitchen(ByRef objTarget As C1FlexGrid) As Boolean

        Dim inti As Short

        ReadBuzaiDataKitchen = False
        objTarget.Rows.Count = 1

        inti = 1

        ' Copies tblBuzaiKitchen in BuzaiID order, storing every dimension and flag as read and
        ' only Syu as text.
        gcmd.CommandText = "select * from tblBuzaiKitchen order by BuzaiID"
        gdbRD = gcmd.ExecuteReader()
        Do While gdbRD.Read = True
            objTarget.Rows.Add()
            objTarget.Item(inti, BuzaiKitchenIndex.HontID) = gdbRD.Item("HontID")
            objTarget.Item(inti, BuzaiKitchenIndex.BuzaiID) = gdbRD.Item("BuzaiID")
            objTarget.Item(inti, BuzaiKitchenIndex.Width) = gdbRD.Item("Width")
            objTarget.Item(inti, BuzaiKitchenIndex.Length) = gdbRD.Item("Length")
            objTarget.Item(inti, BuzaiKitchenIndex.Width_A) = gdbRD.Item("Width_A")
            objTarget.Item(inti, BuzaiKitchenIndex.Length_A) = gdbRD.Item("Length_A")
            objTarget.Item(inti, BuzaiKitchenIndex.Width_B) = gdbRD.Item("Width_B")
            objTarget.Item(inti, BuzaiKitchenIndex.Length_B) = gdbRD.Item("Length_B")
            objTarget.Item(inti, BuzaiKitchenIndex.Distance_B) = gdbRD.Item("Distance_B")
            objTarget.Item(inti, BuzaiKitchenIndex.Width_C) = gdbRD.Item("Width_C")
            objTarget.Item(inti, BuzaiKitchenIndex.Length_C) = gdbRD.Item("Length_C")
            objTarget.Item(inti, BuzaiKitchenIndex.Distance_C) = gdbRD.Item("Distance_C")
            objTarget.Item(inti, BuzaiKitchenIndex.Syu) = gdbRD.Item("Syu").ToString
            objTarget.Item(inti, BuzaiKitchenIndex.zeta) = gdbRD.Item("zeta")
            objTarget.Item(inti, BuzaiKitchenIndex.GF_Pa) = gdbRD.Item("GF_Pa")
            objTarget.Item(inti, BuzaiKitchenIndex.GF_Flg) = gdbRD.Item("GF_Flg")
            objTarget.Item(inti, BuzaiKitchenIndex.Box_Flg) = gdbRD.Item("Box_Flg")

            inti = inti + 1

        Loop
        gdbRD.Close()

        ReadBuzaiDataKitchen = True
        On Error GoTo 0

    End Function

    ''' <summary>
    ''' Fills the point grid from tblPointD ordered by BuzaiID, then SubNo, so a part's points are
    ''' contiguous. Records with BuzaiID 0 are skipped, and any error after the reader opens closes
    ''' it and is rethrown.
    ''' </summary>
    Public Function ReadPointData(ByRef objTarget As C1FlexGrid) As Boolean

        Dim inti As Short

        ReadPointData = False
        objTarget.Rows.Count = 1

        inti = 1

        gcmd.CommandText = "select * from tblPointD order by BuzaiID,SubNo"
        gdbRD = gcmd.ExecuteReader()
        On Error GoTo ReadPointData_Err
        Do While gdbRD.Read = True

            If gdbRD.Item("BuzaiID") = 0 Then
            Else
                objTarget.Rows.Add()
                objTarget.Item(inti, 0) = gdbRD.Item("BuzaiID")
                objTarget.Item(inti, 1) = gdbRD.Item("SubNo")
                objTarget.Item(inti, 2) = gdbRD.Item("Kigou")
                objTarget.Item(inti, 3) = gdbRD.Item("X")
                objTarget.Item(inti, 4) = gdbRD.Item("Y")
                objTarget.Item(inti, 5) = gdbRD.Item("SR")
                ' The same factor of 1000 as the part grid; UpdatePointData divides columns 6, 11
                ' and 12 by 1000 when writing, so the two functions round-trip the size.
                objTarget.Item(inti, 6) = gdbRD.Item("Dsize") * 1000

                objTarget.Item(inti, 7) = gdbRD.Item("AiteBuzaiID")
                objTarget.Item(inti, 8) = gdbRD.Item("AiteSubNo")
                objTarget.Item(inti, 9) = gdbRD.Item("AiteKigou")
                objTarget.Item(inti, 10) = gdbRD.Item("ChkFlg")
                '寸法W
                objTarget.Item(inti, 11) = CSngSafty(gdbRD.Item("DsizeW").ToString) * 1000
                '寸法H
                objTarget.Item(inti, 12) = CSngSafty(gdbRD.Item("DsizeH").ToString) * 1000

                inti = inti + 1
            End If

        Loop
        gdbRD.Close()

        ReadPointData = True
        On Error GoTo 0
        Exit Function

ReadPointData_Err:
        Dim exRead As Exception = Err.GetException()
        If Not gdbRD.IsClosed Then gdbRD.Close()
        Throw exRead

    End Function

    ''' <summary>
    ''' Rewrites tblPointD from the grid. It deletes every row, then for each grid row inserts the
    ''' BuzaiID/SubNo key if it is missing and updates the rest of the columns. It returns False if
    ''' any UPDATE failed; errors from the DELETE, the SELECT or the INSERT are raised to the caller
    ''' instead.
    ''' </summary>
    Public Function UpdatePointData(ByRef objTarget As C1FlexGrid) As Boolean

        Dim intRecCnt As Short
        Dim intBuzaiID As Short
        Dim intSubNo As Short
        Dim strTblName As String
        Dim blnDataEx As Boolean
        Dim blnUpdateOK As Boolean = True

        strTblName = "tblPointD"

        UpdatePointData = False

        ' Clears any parameters left on the shared command, because the UPDATE below binds its ?
        ' markers to whatever parameters the command holds.
        gcmd.Parameters.Clear()
        gcmd.CommandText = "DELETE from " & strTblName
        gcmd.ExecuteNonQuery()

        For intRecCnt = 1 To objTarget.Rows.Count - 1
            ' Assigning to Short raises if a grid BuzaiID or SubNo lies outside -32768 to 32767.
            intBuzaiID = objTarget.Item(intRecCnt, 0)
            intSubNo = objTarget.Item(intRecCnt, 1)

            gcmd.CommandText = "select * from " & strTblName &
                           " WHERE BuzaiID=" & intBuzaiID & " AND SubNo=" & intSubNo & " order by BuzaiID,SubNo"
            gdbRD = gcmd.ExecuteReader()

            ' Straight after the DELETE, a key exists only if an earlier grid row used the same
            ' BuzaiID and SubNo. In that case no second row is inserted and this row's UPDATE
            ' overwrites it, so the last duplicate wins.
            blnDataEx = gdbRD.HasRows

            gdbRD.Close()

            If blnDataEx = False Then
                gcmd.CommandText = "INSERT INTO " & strTblName &
                " (BuzaiID,SubNo) values(" & intBuzaiID & "," & intSubNo & ")"
                gcmd.ExecuteNonQuery()
            End If

            ' Numbers are concatenated into the SQL, while the three text columns go through ?
            ' markers bound by position. The AddWithValue calls for Kigou, SR and AiteKigou must
            ' therefore stay in the same order as their markers.
            gcmd.CommandText = "UPDATE " & strTblName &
                " SET BuzaiID=" & objTarget.Item(intRecCnt, 0)
            gcmd.CommandText = gcmd.CommandText & " ,SubNo=" & objTarget.Item(intRecCnt, 1)
            gcmd.CommandText = gcmd.CommandText & " ,Kigou=?"
            gcmd.Parameters.AddWithValue("@Kigou", objTarget.Item(intRecCnt, 2) & "")
            gcmd.CommandText = gcmd.CommandText & " ,X=" & CIntSafty(objTarget.Item(intRecCnt, 3))
            gcmd.CommandText = gcmd.CommandText & " ,Y=" & CIntSafty(objTarget.Item(intRecCnt, 4))
            gcmd.CommandText = gcmd.CommandText & " ,SR=?"
            gcmd.Parameters.AddWithValue("@SR", objTarget.Item(intRecCnt, 5) & "")
            ' Converts the grid size back to the stored scale; e.g. grid 150 is written as 0.15.
            gcmd.CommandText = gcmd.CommandText & " ,Dsize=" & CSngSafty(objTarget.Item(intRecCnt, 6)) / 1000.0!

            gcmd.CommandText = gcmd.CommandText & " ,AiteBuzaiID=" & CIntSafty(objTarget.Item(intRecCnt, 7))
            gcmd.CommandText = gcmd.CommandText & " ,AiteSubNo=" & CIntSafty(objTarget.Item(intRecCnt, 8))
            gcmd.CommandText = gcmd.CommandText & " ,AiteKigou=?"
            gcmd.Parameters.AddWithValue("@AiteKigou", objTarget.Item(intRecCnt, 9) & "")
            gcmd.CommandText = gcmd.CommandText & " ,ChkFlg=" & CIntSafty(objTarget.Item(intRecCnt, 10))
            gcmd.CommandText = gcmd.CommandText & " ,DsizeW=" & CSngSafty(objTarget.Item(intRecCnt, 11)) / 1000.0!
            gcmd.CommandText = gcmd.CommandText & " ,DsizeH=" & CSngSafty(objTarget.Item(intRecCnt, 12)) / 1000.0!

            gcmd.CommandText = gcmd.CommandText & " WHERE BuzaiID=" & intBuzaiID & " AND SubNo=" & intSubNo

            ' An UPDATE failure is recorded, the loop goes on with the next grid row, and the
            ' function returns False.
            Try
                gcmd.ExecuteNonQuery()
            Catch ex As Exception
                blnUpdateOK = False
            End Try
            ' Cleared after every row, so the next row's three parameters bind from the first ?
            ' marker again.
            gcmd.Parameters.Clear()

        Next

        UpdatePointData = blnUpdateOK

    End Function


    Public Function ReadDevQData(ByRef intHontID As Short, ByRef intHontBuzaiID As Short, intRASA As Short) As Boolean
        ReadDevQData = True

        On Error GoTo 0
    End Function

    ''' <summary>
    ''' Fills the connection grid from tblConnD ordered by BuzaiID_1, then BuzaiID_2. Empty records
    ''' are skipped, and mintConnID is raised to the largest RoomID among the kept rows.
    ''' </summary>
    Public Function ReadConnData(ByRef objTarget As C1FlexGrid) As Boolean

        Dim inti As Short

        ReadConnData = False
        objTarget.Rows.Count = 1

        inti = 1

        gcmd.CommandText = "select * from tblConnD order by BuzaiID_1,BuzaiID_2"
        gdbRD = gcmd.ExecuteReader()
        Do While gdbRD.Read = True
            Dim tmpStr As String
            tmpStr = gdbRD.Item("BuzaiID_2").ToString
            ' A record is skipped only when all of these hold: BuzaiID_2 is 0, RoomID is NULL, and
            ' Dsize, Dlen and Dpos all convert to 0. GoTo NEXTREC then reaches Loop without adding
            ' a row or advancing inti.
            If CLngSafty(tmpStr) = 0 Then
                If IsDBNull(gdbRD.Item("RoomID")) = True Then
                    tmpStr = gdbRD.Item("Dsize").ToString
                    If CSngSafty(tmpStr) = 0 And CSngSafty(gdbRD.Item("Dlen").ToString) = 0 And CLngSafty(gdbRD.Item("Dpos").ToString) = 0 Then
                        GoTo NEXTREC
                    End If
                End If
            End If
            objTarget.Rows.Add()
            objTarget.Item(inti, 0) = CLngSafty(gdbRD.Item("BuzaiID_1").ToString)
            objTarget.Item(inti, 1) = CLngSafty(gdbRD.Item("BuzaiID_2").ToString)
            objTarget.Item(inti, 2) = CSngSafty(gdbRD.Item("Dsize").ToString)
            objTarget.Item(inti, 3) = CSngSafty(gdbRD.Item("Dlen").ToString)
            objTarget.Item(inti, 4) = CLngSafty(gdbRD.Item("Dpos").ToString)
            objTarget.Item(inti, 5) = gdbRD.Item("FloorName").ToString
            objTarget.Item(inti, 6) = gdbRD.Item("RoomName").ToString
            objTarget.Item(inti, 7) = CLngSafty(gdbRD.Item("RoomID").ToString)
            objTarget.Item(inti, 8) = gdbRD.Item("Dsyu").ToString

            ' RoomID is converted the same way for the comparison and the assignment, so a NULL
            ' RoomID counts as 0 and never raises the field.
            If mintConnID < CIntSafty(gdbRD.Item("RoomID").ToString) Then
                mintConnID = CIntSafty(gdbRD.Item("RoomID").ToString)
            End If
            inti = inti + 1
NEXTREC:
        Loop
        gdbRD.Close()

        ReadConnData = True
        On Error GoTo 0

    End Function

End Module
