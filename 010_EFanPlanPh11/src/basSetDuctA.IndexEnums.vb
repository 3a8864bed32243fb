' Names fixed zero-based index positions for the records the basSetDuctA module works with, one
' enum per record kind, so code can pick a field by name rather than by number. Within each enum
' the values run without gaps, whether written out or implied. LocalKikiIndex puts fourteen fields
' ahead of the same member list as LocalIndex, so each shared member sits exactly fourteen higher
' there; for example HoodID5 is 20 in LocalIndex and 34 in LocalKikiIndex.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Partial Module basSetDuctA

    Public Enum DuctCIndex
        Floor = 0
        RoomName = 1
        Hinban = 2
        Noti = 3
        Hantei = 4
        VentCnt = 5
        NeedQ = 6
        Q0 = 7
        OutQ = 8
        InQ = 9
        FloorID = 10
        RoomID = 11
        LineNo = 12
        HontID = 13
    End Enum
    Public Enum HontaiIndex
        Floor = 0
        ProductNo = 1
        Syu = 2
        Dsize = 3
        HontID = 4
        BuzaiID = 5
        Kobetu = 6
        KikiType = 7
        TypeName = 8
        RAQ1 = 9
        RAP1 = 10
        RASelectNotch = 11
        SAQ1 = 12
        SAP1 = 13
        SASelectNotch = 14
        NotchCnt = 15
        NotchType = 16
        SelectNotch = 17
        Opt = 18
        RAQdev = 19
        SAQdev = 20
        Filter1 = 21
        Filter2 = 22
        BR1 = 23
        BR2 = 24
        TypeFlg = 25
        KikiFlg_N = 26
        Rotation = 27
        BCFD = 28
    End Enum

    Public Enum LocalIndex
        HontID = 0
        ''' <summary>
        ''' Members after HontID take consecutive values, so RASA is 1 and TanNo is 2.
        ''' </summary>
        RASA                        ' RA:1,SA:-1
        TanNo
        BuzaiID
        CalcQ1
        CalcQ1_Effect
        ''' <summary>
        ''' Five ID, IDSub, HoodID triples follow; triple n starts at 6 + 3 × (n − 1), so ID3 is 12
        ''' and HoodID5 is 20.
        ''' </summary>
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
    Public Enum LocalKikiIndex
        KeitouNo = 0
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
        ''' <summary>
        ''' The explicit 14 equals the count of the members above it (KeitouNo 0 through LocalRoom5
        ''' 13), so adding a member above this line would give it the same value as HontID rather
        ''' than shifting HontID.
        ''' </summary>
        HontID = 14
        RASA                        ' RA:1,SA:-1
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
    Public Enum PQDuctIndex
        Kbn = 0
        Hinban = 1
        AreaNo = 2
        FloorID = 3
        ApplyKbn = 4
        HontID = 5
        BuzaiID = 6
        RASA = 7                        ' RA:1,SA:-1
        HoodHinban = 8
        SelectNotch = 9
        Q1 = 10
        P1 = 11
        SameID = 12
        OutPage = 13
        OutFlg = 14
        LocalSW = 15
    End Enum
    Public Enum DuctBIndex
        ' Model Tree
        mcintDuctB_ApplyKbn = 0
        mcintDuctB_Floor
        mcintDuctB_RoomName
        mcintDuctB_Hinban
        mcintDuctB_OutQ
        mcintDuctB_CalcQ
        mcintDuctB_InQ
        mcintDuctB_Noti
        ''' <summary>
        ''' RommName takes position 8, separate from RoomName at 2.
        ''' </summary>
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

    Public Enum PointIndex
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
        ''' <summary>
        ''' DsizeW and DsizeH take 11 and 12, after Chk, not next to Dsize at 6.
        ''' </summary>
        DsizeW
        DsizeH
    End Enum
    Public Enum KouseiPACIndex
        HontID
        BuzaiID
        K_No
        Hinban
        Kubun
    End Enum

End Module
