''' <summary>
''' Column numbers of this program's grids (flexSelect 58 columns, flexOther 36 columns), taken from
''' the column numbers ReadRoomDataSen and frmHinban.ApplyData write. The shared SelectTextMatrixIndex
''' of basFanPlanning is an older layout (RoomIDSub 39); this one stands for it in this program.
''' Columns the grid has no place for (Division, RoomHinban, cooking) are negative: no cell matches.
''' </summary>
Public Enum SelectTextMatrixIndex
    gcintSelectIdx_RoomName = 2
    gcintSelectIdx_RoomType = 3
    gcintSelectIdx_RoomArea = 7
    gcintSelectIdx_RoomHeight = 8
    gcintSelectIdx_RoomCapacity = 9
    gcintSelectIdx_RoomID = 10
    gcintSelectIdx_VentCnt = 11
    gcintSelectIdx_NeedQ = 14
    gcintSelectIdx_EffectQ0 = 16
    gcintSelectIdx_EffectQ = 17
    gcintSelectIdx_EffectQ1 = 18
    gcintSelectIdx_KikiFlg = 40
    gcintSelectIdx_RoomIDSub = 41
    gcintSelectIdx_DuctSw = 42
    gcintSelectIdx_VentCntAfter = 44
    gcintSelectIdx_AreaNo = 49
    gcintSelectIdx_Division = -1
    gcintSelectIdx_RoomHinban = -2
    gcintSelectIdx_RoomHinban2 = -3
    gcintSelectIdx_RyouriDai_Num = -4
    gcintSelectIdx_IsCookingAppSpace = -5
    gcintSelectIdx_CookingAppOK = -6
End Enum

''' <summary>flexSelect columns as frmChgHinban names them.</summary>
Public Enum HinbanIndex
    floor = 1
    roomname = 2
    HiShiyou = 7
    RoomID = 10
    EffectQ0 = 16
    EffectQ = 17
    EffectQ1 = 18
    Fdhinmei = 22
    Fdhinban = 23
    Fddaisu = 24
    Ductb1hinmei = 25
    Ductb1hinban = 26
    Ductb1daisu = 27
    Ductb2hinmei = 29
    Ductb2hinban = 30
    Ductb2daisu = 31
    Power = 34
    Powerprice = 35
    hinkikaku = 37
    ductb1kikaku = 38
    ductb2kikaku = 39
    kikiFlg = 40
    RoomIDSub = 41
    KeyNo = 42
    SetFlg = 48
    NotchNo = 50
    NotchSyu = 51
    hinban_sc = 52
End Enum

''' <summary>flexOther columns as frmChgHinban names them (one Q column, 3, for local rows).</summary>
Public Enum OtherIndex
    EffectQ0 = 3
    EffectQ = 3
    EffectQ1 = 3
    Fdhinmei = 5
    Fdhinban = 6
    Fddaisu = 7
    Ductb1hinmei = 8
    Ductb1hinban = 9
    Ductb1daisu = 10
    Ductb2hinmei = 12
    Ductb2hinban = 13
    Ductb2daisu = 14
    RoomID = 15
    hinkikaku = 16
    ductb1kikaku = 17
    ductb2kikaku = 18
    kikiFlg = 19
    KeyNo = 23
    RoomIDSub = 24
    SetFlg = 29
    hinban_sc = 30
End Enum
