' Declares three enumerations with no explicit values, so each member's value is its zero-based
' position in declaration order and each name stands for a fixed position.
Option Explicit On

Module basSetDuctA
    ''' <summary>
    ''' KeitouNo is 0 and Bikou is 41; inserting, removing or reordering a member changes the value
    ''' of every member after it.
    ''' </summary>
    Public Enum LocalKikiIndex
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
        ' Appended: 011 (換気計算書) uses these columns.
        Kubun
        室系統
        備考
        HontID2
        DID2
        Name2
        Bikou
    End Enum
    ''' <summary>
    ''' Kbn is 0 and LocalSW is 12, giving thirteen values.
    ''' </summary>
    Public Enum PQDuctIndex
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
    ''' BuzaiID is 0 and DsizeH is 12, giving thirteen values.
    ''' </summary>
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
        DsizeW
        DsizeH
    End Enum
End Module
